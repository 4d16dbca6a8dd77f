' Builds a results window around a 44-row read-only DataGridView with three 14-row blocks, one per
' check point, holding jump height, linear velocity and energy statistics plus a motion-form bar
' chart and counts. Load lays out the grid and window, and Shown then calls 統計データ計算表示, which fills
' the value cells and copies per-point counts and ratios into the em arrays and XMState.
' FGrid_CellPainting draws merged-looking spans, labels and charts from those fields.
' Result_Resize and SetScrollBar size the grid and place BackPanel and two scroll bars, whose
' ValueChanged handlers shift BackPanel by the scroll value.
Imports System.Drawing.Printing


Public Class Result
    ''' <summary>
    ''' Per-check-point counters indexed 0 to 2 for check points 1 to 3. 統計データ計算表示 fills them from
    ''' the shared globals, and FGrid_CellPainting reads them for the N line in column 1 and the
    ''' three motion counts in column 6. emDataNum and emFNs are the two alternatives for N, chosen
    ''' by Opt89.
    ''' </summary>
    Dim emDataNum(2) As Integer
    Dim emFNs(2) As Integer
    Dim emFly(2) As Integer
    Dim emRotate(2) As Integer
    Dim emSlide(2) As Integer
    ''' <summary>
    ''' False from Load until Result_Shown sets it. Result_Resize and SetScrollBar use it to tell
    ''' the first layout, which sizes BackPanel, from later ones, which only adjust the scroll bars.
    ''' </summary>
    Dim FlagFormShown As Boolean

    Dim FGridHeight As Integer
    ''' <summary>
    ''' Motion-form ratios for the bar charts. The first index is the check point (1 to 3) and the
    ''' second the motion kind (1 flight, 2 rotation, 3 slide, matching the chart labels); only
    ''' indices 1 to 3 are written and read. Each value is a count divided by DataNum, rounded to
    ''' three decimals.
    ''' </summary>
    Dim XMState(3, 3) As Single

    ''' <summary>
    ''' Position of BackPanel stored when scrolling is set up. The scroll handlers subtract the
    ''' scroll value from these, so the baseline must be stored before the scroll bars move.
    ''' </summary>
    Dim BackPanelLeft As Integer
    Dim BackPanelTop As Integer
    ''' <summary>
    ''' Lets the one-time BackPanel reset in SetScrollBar run only on its first call after the form
    ''' is shown; Load clears it.
    ''' </summary>
    Dim FlagManuallyResized As Boolean
    ''' <summary>
    ''' Bit flags for DrawPartialLine. Each is a distinct bit so callers can Or them; for example,
    ''' RECTTOP Or RECTRIGHT Or RECTBOTTOM = 26 draws three edges.
    ''' </summary>
    Private Const RECTTOP As Integer = 2
    Private Const RECTLEFT As Integer = 4
    Private Const RECTRIGHT As Integer = 8
    Private Const RECTBOTTOM As Integer = 16

    ''' <summary>
    ''' Zeroes the five per-check-point counter arrays, looping each from 0 to its upper bound, so
    ''' every entry starts at zero before 統計データ計算表示 refills the entries for check points whose
    ''' FlagtestLine is set.
    ''' </summary>
    Private Sub ResetVar()
        Dim clsNum As Integer
        For clsNum = 0 To GetUbound(emDataNum, 0)
            emDataNum(clsNum) = 0
        Next clsNum
        For clsNum = 0 To GetUbound(emFNs, 0)
            emFNs(clsNum) = 0
        Next clsNum
        For clsNum = 0 To GetUbound(emFly, 0)
            emFly(clsNum) = 0
        Next clsNum
        For clsNum = 0 To GetUbound(emRotate, 0)
            emRotate(clsNum) = 0
        Next clsNum
        For clsNum = 0 To GetUbound(emSlide, 0)
            emSlide(clsNum) = 0
        Next clsNum

    End Sub

    ''' <summary>
    ''' Repaints the form, and with it the owner-drawn grid cells, each time the form becomes
    ''' active.
    ''' </summary>
    Private Sub Result_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.Refresh()
    End Sub

    Private Sub Result_BackColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.BackColorChanged

    End Sub

    Private Sub Result_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Call DoOpacity(Me)
    End Sub

    ''' <summary>
    ''' Prepares the form before it is shown: it builds the grid layout and fixed labels, maximizes
    ''' the window with Result_Resize suppressed, and wires up the help file. The statistics are
    ''' filled later in Result_Shown, so the progress window opened here stays open until then.
    ''' </summary>
    Private Sub Result_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Opacity = 100
        ' Enables double-buffered user painting for the form itself; FGrid paints through its own
        ' CellPainting handler.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer, True)
        Me.DoubleBuffered = True
        FlagFormShown = False
        ' Makes the form the parent of both scroll bars, so the Top and Left that SetScrollBar
        ' computes from Me.ClientRectangle are form coordinates and the bars do not move when
        ' BackPanel is shifted.
        HScroll2.Parent = Me
        VScroll3.Parent = Me
        Call ResetVar()
        ' Shows the progress window owned by this form and lets it paint through DoEvents before
        ' the lengthy setup; Result_Shown closes it once the statistics are in.
        calculating.Show(Me)
        Application.DoEvents()
        Dim clsNum As Integer
        With FGrid
            ' Kept hidden while rows, widths and labels are set, and shown again at the end of
            ' this block.
            .Visible = False
            .Rows.Clear() '既存データをクリア
            ' RowTemplate.Height must be set before RowCount creates the rows, since new rows take
            ' their height from the template. The value 19 replaces the 21 set in
            ' InitializeComponent; at 18 Mono draws no cell text that holds Japanese characters.
            .RowTemplate.Height = 19
            ' Setting the selection colours equal to the normal colours makes a selected cell look
            ' the same as an unselected one.
            .DefaultCellStyle.SelectionForeColor = .DefaultCellStyle.ForeColor
            .DefaultCellStyle.SelectionBackColor = .DefaultCellStyle.BackColor
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            .ReadOnly = True '全てのセルを読み取り専用とするかどうか
            '全行に対して行ヘッダ・テキストを設定するために--------------------------------------
            .RowTemplate.HeaderCell = New Evlatia.dgvRowHeaderCell
            ''-----------------------------------------------------------------------------------
            .AllowUserToAddRows = False   'ユーザーによる行追加を許可するかどうか
            .AllowUserToDeleteRows = False  'ユーザーによる行削除を許可するかどうか
            .AllowUserToOrderColumns = False 'ユーザーによるコlm移動を許可するかどうか
            .RowHeadersVisible = False 'すべての行ヘッダの表示・非表示切り替え
            .AllowUserToResizeRows = False  '行サイズ変更許可
            .AllowUserToResizeColumns = False 'lm幅変更許可
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            ' Creates the 44 rows as three blocks of 14 (rows 0-13, 15-28 and 30-43) separated by
            ' rows 14 and 29. FGrid_CellPainting, the labels below and 統計データ計算表示 all rely on these
            ' fixed indices, so the row count and block boundaries must change together.
            .RowCount = 44 '行数
            .Columns(0).Width = 60 'lm幅指定
            .Columns(1).Width = 120
            ' Columns 2 to 5 share one width of 100, which the width formula below relies on by
            ' taking Columns(2).Width four times.
            For clsNum = 2 To 5
                .Columns(clsNum).Width = 100
            Next clsNum
            .Columns(6).Width = 151
            For clsNum = 0 To 6
                .Columns(clsNum).SortMode = DataGridViewColumnSortMode.NotSortable 'lmヘッダクリックによるソートを行わない
            Next clsNum
            .Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(5).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(6).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .ColumnHeadersHeight = 67 '列ヘッダーの高さ
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(0).HeaderText = "照査点"
            ' The four header lines match the four text lines drawn per block in column 1:
            ' position X, angle θ, data count N and the analysis target.
            .Columns(1).HeaderText = " 照査位置X(m)" + vbCrLf + " 照査角度θ(°)" + vbCrLf + " 分析データ数N(個)" + vbCrLf + " 分析対象"
            .Columns(2).HeaderText = "項目"
            .Columns(3).HeaderText = "跳躍量" + vbCrLf + "h(m)"
            .Columns(4).HeaderText = "線速度" + vbCrLf + "V(m/s)"
            .Columns(5).HeaderText = "エネルギー" + vbCrLf + "Q(KJ)"
            .Columns(6).HeaderText = "運動形態" + vbCrLf + "(全試行回数)"
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Rows 14 and 29 become 3 px gaps between the blocks. No CellPainting branch covers
            ' them, so they get the grid's default painting.
            .Rows(14).Height = 3
            .Rows(29).Height = 3
            ' Width = 60 + 120 + 100 × 4 + 151 = 731 px, the sum of all seven column widths.
            .Width = CInt(.Columns(0).Width + .Columns(1).Width + .Columns(2).Width * 4 + .Columns(6).Width) 'デフォルト幅
            ' The sum is 42 rows of 19 px, plus the two 3 px separators, plus 3: 67 + 798 + 6 + 3
            ' = 874. Result_Resize uses this as the grid height whenever the form has that much
            ' room.
            FGridHeight = .ColumnHeadersHeight + .RowTemplate.Height * 42 + .Rows(14).Height * 2 + 3 'デフォルト高
            '上二つによるデフォルトサイズになるのは２０文字の場合

            .Item(2, 5).Value = "ε(参考値)"
            ' Rows 5-13 of column 2 get ordinary text labels. Rows 0-4 of that column are left
            ' empty because FGrid_CellPainting draws two merged labels over them, and the same
            ' pattern repeats from rows 15 and 30.
            .Item(2, 6).Value = " 最小値(Xmin)"
            .Item(2, 7).Value = " 平均値(X~)"
            .Item(2, 8).Value = " 標準偏差(σ)"
            .Item(2, 9).Value = " 尖度"
            .Item(2, 10).Value = " 歪度"
            .Item(2, 11).Value = " X~+1σ"
            .Item(2, 12).Value = " X~+2σ"
            .Item(2, 13).Value = " X~+3σ"

            .Item(2, 20).Value = "ε(参考値)"
            .Item(2, 21).Value = " 最小値(Xmin)"
            .Item(2, 22).Value = " 平均値(X~)"
            .Item(2, 23).Value = " 標準偏差(σ)"
            .Item(2, 24).Value = " 尖度"
            .Item(2, 25).Value = " 歪度"
            .Item(2, 26).Value = " X~+1σ"
            .Item(2, 27).Value = " X~+2σ"
            .Item(2, 28).Value = " X~+3σ"

            .Item(2, 35).Value = "ε(参考値)"
            .Item(2, 36).Value = " 最小値(Xmin)"
            .Item(2, 37).Value = " 平均値(X~)"
            .Item(2, 38).Value = " 標準偏差(σ)"
            .Item(2, 39).Value = " 尖度"
            .Item(2, 40).Value = " 歪度"
            .Item(2, 41).Value = " X~+1σ"
            .Item(2, 42).Value = " X~+2σ"
            .Item(2, 43).Value = " X~+3σ"
            .Visible = True
            ' The grid shows only a vertical scroll bar; horizontal movement comes from HScroll2
            ' shifting BackPanel.
            .ScrollBars = ScrollBars.Vertical
            ' Places Label1 directly above the grid, flush with its left edge.
            Label1.Left = .Left
            Label1.Top = .Top - Label1.Height
        End With

        frmMain.StatusStrip1.Items(3).Text = "( X , Y )=(    ,    )"

        ' Result_Resize returns at once while FlagResize is False, so the resize caused by
        ' maximizing here does not run its layout code.
        FlagResize = False 'バックパネルサイズ調整中の誤動作を防ぐ
        WindowState = FormWindowState.Maximized
        FlagResize = True

        ' Cleared so that SetScrollBar's one-time BackPanel reset runs on its first call after
        ' Result_Shown.
        FlagManuallyResized = False

        Dim strPath As String = My.Application.Info.DirectoryPath
        ' Appends m_strPathSeparatorChar only when the application folder path does not already
        ' end with it, so the help file name joins without a doubled separator.
        If strPath.Substring(strPath.Length - 1, 1) <> m_strPathSeparatorChar Then strPath = strPath & m_strPathSeparatorChar
        HelpProvider1.HelpNamespace = strPath & "Evlatia.chm"
        HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        ' Help requested on this form opens the help file by topic id, with keyword "13".
        HelpProvider1.SetHelpKeyword(Me, "13")
    End Sub

    ''' <summary>
    ''' Draws any combination of a rectangle's four edges with a 1 px ControlDark pen, chosen by the
    ''' RECT* bit flags in DrawRectParts. FGrid_CellPainting uses it to draw borders around the
    ''' spans it fills, because its FillRectangle covers the grid lines that the default paint drew.
    ''' </summary>
    Private Sub DrawPartialLine(ByVal g As Graphics, ByVal rect As Rectangle, ByVal DrawRectParts As Integer)
        'Bottomを一段下に見せるために、上記指示の左右のx=x+1の右側座標を-1にする
        Dim pen As New Pen(SystemColors.ControlDark, 1)
        ' rect is a structure passed ByVal, so this shift stays local. Moving X left by one puts
        ' Right on the span's last pixel column: a span at X 0 with Width 60 gets its right edge
        ' at x 59 instead of 60.
        rect.X = rect.X - 1
        ' Each edge is tested on its own bit, so RECTRIGHT Or RECTBOTTOM (24) draws the right and
        ' bottom edges and skips the other two.
        If (DrawRectParts And RECTTOP) = RECTTOP Then
            g.DrawLine(pen, rect.Left, rect.Top, rect.Right, rect.Top)
        End If
        If (DrawRectParts And RECTLEFT) = RECTLEFT Then
            g.DrawLine(pen, rect.Left, rect.Top, rect.Left, rect.Bottom)
        End If
        If (DrawRectParts And RECTRIGHT) = RECTRIGHT Then
            g.DrawLine(pen, rect.Right, rect.Top, rect.Right, rect.Bottom)
        End If
        If (DrawRectParts And RECTBOTTOM) = RECTBOTTOM Then
            g.DrawLine(pen, rect.Left, rect.Bottom, rect.Right, rect.Bottom)
        End If
        pen.Dispose()
    End Sub

    ''' <summary>
    ''' Owner-draws FGrid so that several rows look like one cell. For a cell inside a span, it
    ''' first paints the cell normally, then works out the whole span's rectangle from the cell's
    ''' row offset and repaints the full span with its text, chart or counts. Every cell of a span
    ''' repaints the same full rectangle, so the span looks right whichever rows are invalidated or
    ''' scrolled into view; this requires every row in a span to have the same height.
    ''' </summary>
    Private Sub FGrid_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles FGrid.CellPainting
        '複数行にまたがる四角形を描き、その上に文字やグラフを描画
        '描画に必要なオブジェクトの作成
        Dim brush As Brush = New SolidBrush(FGrid.DefaultCellStyle.BackColor)
        Dim brushstr As Brush = New SolidBrush(FGrid.DefaultCellStyle.ForeColor)
        Dim DGV As DataGridView = CType(sender, DataGridView)
        Dim pen As New Pen(SystemColors.ControlDark, 1)

        ' Header cells (index -1) exit without setting e.Handled, so the grid paints its own
        ' headers.
        If e.ColumnIndex = -1 Or e.RowIndex = -1 Then
            brush.Dispose()
            brushstr.Dispose()
            pen.Dispose()
            Exit Sub
        End If

        If e.ColumnIndex >= 0 And e.RowIndex >= 0 Then
            '↓Grid描画
            Dim paintPart As DataGridViewPaintParts
            ' Paints every part except the focus rectangle, then marks the event handled so the
            ' grid adds nothing more. Cells outside every span keep this default look, and the
            ' spans draw over it.
            paintPart = e.PaintParts And Not DataGridViewPaintParts.Focus
            e.Paint(e.ClipBounds, paintPart)
            e.Handled = True
            '↑Grid描画
        End If

        'センタリング用
        Dim StrF As New StringFormat
        ' A new StringFormat is made for each call, so branches that switch Alignment to Near
        ' affect only the rest of this call.
        StrF.Alignment = StringAlignment.Center
        StrF.LineAlignment = StringAlignment.Center

        ' Column 0 of block 1 is a 14-row span showing "NO.1" in an 11-point version of the grid
        ' font, with only a right border.
        If e.ColumnIndex = 0 And e.RowIndex >= 0 And e.RowIndex <= 13 Then
            'セル位置（つまりGrid内でのセル開始位置XY)取得
            Dim r0 As Rectangle = DGV.GetCellDisplayRectangle(0, e.RowIndex, False)
            'セルの頭からはみ出ているRowの個数分、表示開始位置を上に持っていく
            '四角を描く
            Dim r1 As New Rectangle
            Dim r2 As New Rectangle
            r1.X = r0.X
            ' Moves up to the span's first row. With row 0 at Y 67, row 5 sits at 67 + 5 × 19 =
            ' 162, and 162 − 5 × 19 = 67 gives the first row's top; every row of the block yields
            ' the same value.
            r1.Y = r0.Y - e.RowIndex * r0.Height 'r1の基点は「Grid内を14分割した枠（Row）ならその頭」
            r1.Width = r0.Width
            ' The height is 14 × 19 − 1 = 265 px, one pixel short of the 266 px that the 14 rows
            ' occupy.
            r1.Height = r0.Height * 14 - 1
            ' When the span starts above the first data row, scrolling has pushed part of it under
            ' the column headers. Clipping to the area below the headers keeps the fill from
            ' painting over them.
            If r1.Y < DGV.ColumnHeadersHeight + 1 Then
                Dim c As Region = e.Graphics.Clip
                ' The clip starts one pixel below the headers and is shortened by the part that
                ' lies above. For example, r1.Y 10 with a 67 px header gives a clip from Y 68 with
                ' height 265 − (68 − 10) = 207, ending at 275, the span's own bottom.
                e.Graphics.SetClip(New Rectangle(r1.X, DGV.ColumnHeadersHeight + 1, _
                                          r1.Width, r1.Height - (DGV.ColumnHeadersHeight + 1 - r1.Y)))
                e.Graphics.FillRectangle(brush, r1)
                Dim Font1 As New Font(DGV.DefaultCellStyle.Font.FontFamily, 11, DGV.DefaultCellStyle.Font.Style)
                e.Graphics.DrawString("NO.1", Font1, brushstr, r1, StrF)
                DrawPartialLine(e.Graphics, r1, RECTRIGHT)
                Font1.Dispose()
                e.Graphics.Clip = c 'とりあえず保存した元のクリッピング領域に変更
                c.Dispose()
            Else
                e.Graphics.FillRectangle(brush, r1)
                Dim Font1 As New Font(DGV.DefaultCellStyle.Font.FontFamily, 11, DGV.DefaultCellStyle.Font.Style)
                e.Graphics.DrawString("NO.1", Font1, brushstr, r1, StrF)
                DrawPartialLine(e.Graphics, r1, RECTRIGHT)
                Font1.Dispose()
            End If

            e.Handled = True

        ElseIf e.ColumnIndex = 0 And e.RowIndex >= 15 And e.RowIndex <= 28 Then
            ' Block 2 (rows 15-28) uses row 15 as its base, so the 3 px height of row 14 never
            ' enters the calculation; the geometry and clipping work as in block 1.
            Dim r0 As Rectangle = DGV.GetCellDisplayRectangle(0, e.RowIndex, False)
            '四角を描く
            Dim r1 As New Rectangle
            Dim r2 As New Rectangle
            r1.X = r0.X
            r1.Y = r0.Y - (e.RowIndex - 15) * r0.Height
            r1.Width = r0.Width
            r1.Height = r0.Height * 14 - 1
            If r1.Y < DGV.ColumnHeadersHeight + 1 Then
                Dim c As Region = e.Graphics.Clip
                e.Graphics.SetClip(New Rectangle(r1.X, DGV.ColumnHeadersHeight + 1, _
                                          r1.Width, r1.Height - (DGV.ColumnHeadersHeight + 1 - r1.Y)))
                e.Graphics.FillRectangle(brush, r1)
                Dim Font1 As New Font(DGV.DefaultCellStyle.Font.FontFamily, 11, DGV.DefaultCellStyle.Font.Style)
                e.Graphics.DrawString("NO.2", Font1, brushstr, r1, StrF)
                Font1.Dispose()
                DrawPartialLine(e.Graphics, r1, RECTRIGHT)
                e.Graphics.Clip = c 'とりあえず保存した元のクリッピング領域に変更
                c.Dispose()
            Else
                e.Graphics.FillRectangle(brush, r1)
                Dim Font1 As New Font(DGV.DefaultCellStyle.Font.FontFamily, 11, DGV.DefaultCellStyle.Font.Style)
                e.Graphics.DrawString("NO.2", Font1, brushstr, r1, StrF)
                Font1.Dispose()
                DrawPartialLine(e.Graphics, r1, RECTRIGHT)
                Font1.Dispose()
            End If
            e.Handled = True

        ElseIf e.ColumnIndex = 0 And e.RowIndex >= 30 And e.RowIndex <= 43 Then
            ' Block 3 uses base row 30, with the same layout as blocks 1 and 2.
            Dim r0 As Rectangle = DGV.GetCellDisplayRectangle(0, e.RowIndex, False)
            '四角を描く
            Dim r1 As New Rectangle
            Dim r2 As New Rectangle
            r1.X = r0.X
            r1.Y = r0.Y - (e.RowIndex - 30) * r0.Height
            r1.Width = r0.Width
            r1.Height = r0.Height * 14 - 1

            If r1.Y < DGV.ColumnHeadersHeight + 1 Then
                Dim c As Region = e.Graphics.Clip
                e.Graphics.SetClip(New Rectangle(r1.X, DGV.ColumnHeadersHeight + 1, _
                                          r1.Width, r1.Height - (DGV.ColumnHeadersHeight + 1 - r1.Y)))
                e.Graphics.FillRectangle(brush, r1)
                Dim Font1 As New Font(DGV.DefaultCellStyle.Font.FontFamily, 11, DGV.DefaultCellStyle.Font.Style)
                e.Graphics.DrawString("NO.3", Font1, brushstr, r1, StrF)
                Font1.Dispose()
                DrawPartialLine(e.Graphics, r1, RECTRIGHT)
                e.Graphics.Clip = c 'とりあえず保存した元のクリッピング領域に変更
                c.Dispose()
            Else
                e.Graphics.FillRectangle(brush, r1)
                Dim Font1 As New Font(DGV.DefaultCellStyle.Font.FontFamily, 11, DGV.DefaultCellStyle.Font.Style)
                e.Graphics.DrawString("NO.3", Font1, brushstr, r1, StrF)
                Font1.Dispose()
                DrawPartialLine(e.Graphics, r1, RECTRIGHT)
                Font1.Dispose()
            End If

            e.Handled = True

        ElseIf e.ColumnIndex = 1 And e.RowIndex >= 0 And e.RowIndex <= 13 Then
            ' Column 1 of each block shows the check point's position, angle, data count and
            ' analysis target, but only when FlagtestLine is set for that block's line; otherwise
            ' only the fill and right border are drawn. Block 1 uses tXck(1), tLineNO(1) and
            ' counter index 0.
            Dim r0 As Rectangle = DGV.GetCellDisplayRectangle(1, e.RowIndex, False)
            Dim r1 As New Rectangle

            Dim r2 As New Rectangle
            r1.X = r0.X
            r1.Y = r0.Y - e.RowIndex * r0.Height
            r1.Width = r0.Width
            r1.Height = r0.Height * 14 - 1
            If r1.Y < DGV.ColumnHeadersHeight + 1 Then
                Dim c As Region = e.Graphics.Clip
                e.Graphics.SetClip(New Rectangle(r1.X, DGV.ColumnHeadersHeight + 1, _
                                          r1.Width, r1.Height - (DGV.ColumnHeadersHeight + 1 - r1.Y)))
                e.Graphics.FillRectangle(brush, r1)
                If FlagtestLine(tLineNO(1)) Then
                    Dim strData As String

                    ' The position is formatted with "##0.00": 12.3 shows as "12.30" and 0.5 as
                    ' "0.50".
                    strData = "X = " + tXck(1).ToString("##0.00") + "m" + vbCrLf
                    ' sizefMax ends up as the wider of the measurements of the first line and the
                    ' first two lines, and it sets the width of the text box, with 5 px added.
                    Dim sizef As SizeF = e.Graphics.MeasureString(strData, DGV.DefaultCellStyle.Font)
                    Dim sizefMax As SizeF = sizef
                    ' LineTH is converted from radians to degrees by multiplying by 180/π; for
                    ' example, 0.5236 gives "30.0001".
                    strData = strData + "θ= " + (LineTH(tLineNO(1)) * 180 / 3.1415926532).ToString("##0.0000") + "°" + vbCrLf
                    sizef = e.Graphics.MeasureString(strData, DGV.DefaultCellStyle.Font)
                    If sizef.Width > sizefMax.Width Then
                        sizefMax = sizef
                    End If
                    ' Opt89 chooses both the count and the last line: emDataNum with 全運動 (all
                    ' motion) when True, and emFNs with 飛行運動のみ (flight motion only) when False.
                    If Opt89 Then
                        strData = strData + "N = " + emDataNum(0).ToString + vbCrLf
                        strData = strData + "全運動"
                    Else
                        strData = strData + "N = " + emFNs(0).ToString + vbCrLf
                        strData = strData + "飛行運動のみ"
                    End If

                    ' Centres the text box horizontally on the widest measured width and
                    ' vertically on a height of four times sizefMax.Height within the 265 px span.
                    ' The text is drawn left-aligned inside the box, so all four lines start at
                    ' the same x.
                    r2.X = r1.X + (r1.Width - sizefMax.Width) / 2
                    r2.Y = r1.Y + (r1.Height - sizefMax.Height * 4) / 2
                    r2.Width = sizefMax.Width + 5
                    r2.Height = sizefMax.Height * 4
                    StrF.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(strData, DGV.DefaultCellStyle.Font, brushstr, r2, StrF)
                End If
                DrawPartialLine(e.Graphics, r1, RECTRIGHT)
                e.Graphics.Clip = c
                c.Dispose()
            Else
                e.Graphics.FillRectangle(brush, r1)
                If FlagtestLine(tLineNO(1)) Then
                    Dim strData As String

                    strData = "X = " + tXck(1).ToString("##0.00") + "m" + vbCrLf
                    Dim sizef As SizeF = e.Graphics.MeasureString(strData, DGV.DefaultCellStyle.Font)
                    Dim sizefMax As SizeF = sizef
                    strData = strData + "θ= " + (LineTH(tLineNO(1)) * 180 / 3.1415926532).ToString("##0.0000") + "°" + vbCrLf
                    sizef = e.Graphics.MeasureString(strData, DGV.DefaultCellStyle.Font)
                    If sizef.Width > sizefMax.Width Then
                        sizefMax = sizef
                    End If
                    If Opt89 Then
                        strData = strData + "N = " + emDataNum(0).ToString + vbCrLf
                        strData = strData + "全運動"
                    Else
                        strData = strData + "N = " + emFNs(0).ToString + vbCrLf
                        strData = strData + "飛行運動のみ"
                    End If

                    r2.X = r1.X + (r1.Width - sizefMax.Width) / 2
                    r2.Y = r1.Y + (r1.Height - sizefMax.Height * 4) / 2
                    r2.Width = sizefMax.Width + 5
                    r2.Height = sizefMax.Height * 4
                    StrF.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(strData, DGV.DefaultCellStyle.Font, brushstr, r2, StrF)
                End If
                DrawPartialLine(e.Graphics, r1, RECTRIGHT)

            End If

            e.Handled = True
        ElseIf e.ColumnIndex = 1 And e.RowIndex >= 15 And e.RowIndex <= 28 Then
            ' Block 2 builds the same text from tXck(2), tLineNO(2) and counter index 1.
            Dim r0 As Rectangle = DGV.GetCellDisplayRectangle(1, e.RowIndex, False)
            Dim r1 As New Rectangle
            Dim r2 As New Rectangle
            r1.X = r0.X
            r1.Y = r0.Y - (e.RowIndex - 15) * r0.Height
            r1.Width = r0.Width
            r1.Height = r0.Height * 14 - 1
            If r1.Y < DGV.ColumnHeadersHeight + 1 Then
                Dim c As Region = e.Graphics.Clip
                e.Graphics.SetClip(New Rectangle(r1.X, DGV.ColumnHeadersHeight + 1, _
                                          r1.Width, r1.Height - (DGV.ColumnHeadersHeight + 1 - r1.Y)))
                e.Graphics.FillRectangle(brush, r1)
                If FlagtestLine(tLineNO(2)) Then
                    Dim strData As String

                    strData = "X = " + tXck(2).ToString("##0.00") + "m" + vbCrLf
                    Dim sizef As SizeF = e.Graphics.MeasureString(strData, DGV.DefaultCellStyle.Font)
                    Dim sizefMax As SizeF = sizef
                    strData = strData + "θ= " + (LineTH(tLineNO(2)) * 180 / 3.1415926532).ToString("##0.0000") + "°" + vbCrLf
                    sizef = e.Graphics.MeasureString(strData, DGV.DefaultCellStyle.Font)
                    If sizef.Width > sizefMax.Width Then
                        sizefMax = sizef
                    End If
                    If Opt89 Then
                        strData = strData + "N = " + emDataNum(1).ToString + vbCrLf
                        strData = strData + "全運動"
                    Else
                        strData = strData + "N = " + emFNs(1).ToString + vbCrLf
                        strData = strData + "飛行運動のみ"
                    End If
                    r2.X = r1.X + (r1.Width - sizefMax.Width) / 2
                    r2.Y = r1.Y + (r1.Height - sizefMax.Height * 4) / 2
                    r2.Width = sizefMax.Width + 5
                    r2.Height = sizefMax.Height * 4
                    StrF.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(strData, DGV.DefaultCellStyle.Font, brushstr, r2, StrF)
                End If
                DrawPartialLine(e.Graphics, r1, RECTRIGHT)
                e.Graphics.Clip = c 'とりあえず保存した元のクリッピング領域に変更
                c.Dispose()
            Else
                e.Graphics.FillRectangle(brush, r1)
                If FlagtestLine(tLineNO(2)) Then
                    Dim strData As String

                    strData = "X = " + tXck(2).ToString("##0.00") + "m" + vbCrLf
                    Dim sizef As SizeF = e.Graphics.MeasureString(strData, DGV.DefaultCellStyle.Font)
                    Dim sizefMax As SizeF = sizef
                    strData = strData + "θ= " + (LineTH(tLineNO(2)) * 180 / 3.1415926532).ToString("##0.0000") + "°" + vbCrLf
                    sizef = e.Graphics.MeasureString(strData, DGV.DefaultCellStyle.Font)
                    If sizef.Width > sizefMax.Width Then
                        sizefMax = sizef
                    End If
                    If Opt89 Then
                        strData = strData + "N = " + emDataNum(1).ToString + vbCrLf
                        strData = strData + "全運動"
                    Else
                        strData = strData + "N = " + emFNs(1).ToString + vbCrLf
                        strData = strData + "飛行運動のみ"
                    End If

                    r2.X = r1.X + (r1.Width - sizefMax.Width) / 2
                    r2.Y = r1.Y + (r1.Height - sizefMax.Height * 4) / 2
                    r2.Width = sizefMax.Width + 5
                    r2.Height = sizefMax.Height * 4
                    StrF.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(strData, DGV.DefaultCellStyle.Font, brushstr, r2, StrF)
                End If

                DrawPartialLine(e.Graphics, r1, RECTRIGHT)
            End If
            e.Handled = True
        ElseIf e.ColumnIndex = 1 And e.RowIndex >= 30 And e.RowIndex <= 43 Then
            ' Block 3 builds the same text from tXck(3), tLineNO(3) and counter index 2.
            Dim r0 As Rectangle = DGV.GetCellDisplayRectangle(1, e.RowIndex, False)
            Dim r1 As New Rectangle
            Dim r2 As New Rectangle
            r1.X = r0.X
            r1.Y = r0.Y - (e.RowIndex - 30) * r0.Height
            r1.Width = r0.Width
            r1.Height = r0.Height * 14 - 1
            If r1.Y < DGV.ColumnHeadersHeight + 1 Then
                Dim c As Region = e.Graphics.Clip
                e.Graphics.SetClip(New Rectangle(r1.X, DGV.ColumnHeadersHeight + 1, _
                                          r1.Width, r1.Height - (DGV.ColumnHeadersHeight + 1 - r1.Y)))
                e.Graphics.FillRectangle(brush, r1)
                If FlagtestLine(tLineNO(3)) Then
                    Dim strData As String

                    strData = "X = " + tXck(3).ToString("##0.00") + "m" + vbCrLf
                    Dim sizef As SizeF = e.Graphics.MeasureString(strData, DGV.DefaultCellStyle.Font)
                    Dim sizefMax As SizeF = sizef
                    strData = strData + "θ= " + (LineTH(tLineNO(3)) * 180 / 3.1415926532).ToString("##0.0000") + "°" + vbCrLf
                    sizef = e.Graphics.MeasureString(strData, DGV.DefaultCellStyle.Font)
                    If sizef.Width > sizefMax.Width Then
                        sizefMax = sizef
                    End If
                    If Opt89 Then
                        strData = strData + "N = " + emDataNum(2).ToString + vbCrLf
                        strData = strData + "全運動"
                    Else
                        strData = strData + "N = " + emFNs(2).ToString + vbCrLf
                        strData = strData + "飛行運動のみ"
                    End If

                    r2.X = r1.X + (r1.Width - sizefMax.Width) / 2
                    r2.Y = r1.Y + (r1.Height - sizefMax.Height * 4) / 2
                    r2.Width = sizefMax.Width + 5
                    r2.Height = sizefMax.Height * 4
                    StrF.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(strData, DGV.DefaultCellStyle.Font, brushstr, r2, StrF)
                End If
                DrawPartialLine(e.Graphics, r1, RECTRIGHT)
                e.Graphics.Clip = c 'とりあえず保存した元のクリッピング領域に変更
                c.Dispose()
            Else
                e.Graphics.FillRectangle(brush, r1)
                If FlagtestLine(tLineNO(3)) Then
                    Dim strData As String

                    strData = "X = " + tXck(3).ToString("##0.00") + "m" + vbCrLf
                    Dim sizef As SizeF = e.Graphics.MeasureString(strData, DGV.DefaultCellStyle.Font)
                    Dim sizefMax As SizeF = sizef
                    strData = strData + "θ= " + (LineTH(tLineNO(3)) * 180 / 3.1415926532).ToString("##0.0000") + "°" + vbCrLf
                    sizef = e.Graphics.MeasureString(strData, DGV.DefaultCellStyle.Font)
                    If sizef.Width > sizefMax.Width Then
                        sizefMax = sizef
                    End If
                    If Opt89 Then
                        strData = strData + "N = " + emDataNum(2).ToString + vbCrLf
                        strData = strData + "全運動"
                    Else
                        strData = strData + "N = " + emFNs(2).ToString + vbCrLf
                        strData = strData + "飛行運動のみ"
                    End If
                    r2.X = r1.X + (r1.Width - sizefMax.Width) / 2
                    r2.Y = r1.Y + (r1.Height - sizefMax.Height * 4) / 2
                    r2.Width = sizefMax.Width + 5
                    r2.Height = sizefMax.Height * 4
                    StrF.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(strData, DGV.DefaultCellStyle.Font, brushstr, r2, StrF)
                End If

                DrawPartialLine(e.Graphics, r1, RECTRIGHT)
            End If
            e.Handled = True
        ElseIf e.ColumnIndex = 2 And e.RowIndex >= 0 And e.RowIndex <= 1 Then
            ' Column 2, rows 0-1: a two-row label 最大値(Xmax) (maximum value), left-aligned, with a
            ' right and bottom border.
            Dim r0 As Rectangle = DGV.GetCellDisplayRectangle(2, e.RowIndex, False)
            Dim r1 As New Rectangle
            r1.X = r0.X
            r1.Y = r0.Y - e.RowIndex * r0.Height
            r1.Width = r0.Width
            ' The height is the full 38 px of two rows with no 1 px reduction, unlike the
            ' three-row label below.
            r1.Height = r0.Height * 2
            StrF.Alignment = StringAlignment.Near
            StrF.LineAlignment = StringAlignment.Center
            If r1.Y < DGV.ColumnHeadersHeight + 1 Then
                Dim c As Region = e.Graphics.Clip
                e.Graphics.SetClip(New Rectangle(r1.X, DGV.ColumnHeadersHeight + 1, _
                                          r1.Width, r1.Height - (DGV.ColumnHeadersHeight + 1 - r1.Y)))
                e.Graphics.FillRectangle(brush, r1)
                ' The text is drawn 3 px in from the left edge. X is restored before the borders
                ' are drawn so they stay on the span's edges.
                r1.X = r1.X + 3
                e.Graphics.DrawString("最大値(Xmax)", DGV.DefaultCellStyle.Font, brushstr, r1, StrF)
                r1.X = r1.X - 3
                DrawPartialLine(e.Graphics, r1, RECTRIGHT Or RECTBOTTOM)
                e.Graphics.Clip = c
                c.Dispose()
            Else
                e.Graphics.FillRectangle(brush, r1)
                r1.X = r1.X + 3
                e.Graphics.DrawString("最大値(Xmax)", DGV.DefaultCellStyle.Font, brushstr, r1, StrF)
                r1.X = r1.X - 3
                DrawPartialLine(e.Graphics, r1, RECTRIGHT Or RECTBOTTOM)
            End If
            e.Handled = True
        ElseIf e.ColumnIndex = 2 And e.RowIndex >= 2 And e.RowIndex <= 4 Then
            ' Column 2, rows 2-4: a three-row label built from strProb; if strProb holds "95", it
            ' reads "95%信頼値" (95% confidence value). The caption follows strProb with no change to
            ' the grid.
            Dim r0 As Rectangle = DGV.GetCellDisplayRectangle(2, e.RowIndex, False)
            Dim r1 As New Rectangle

            Dim r2 As New Rectangle
            r1.X = r0.X
            r1.Y = r0.Y - (e.RowIndex - 2) * r0.Height
            r1.Width = r0.Width
            ' The height is 3 × 19 − 1 = 56 px, drawn with top, right and bottom edges; the top
            ' edge also serves as the line under the Xmax label.
            r1.Height = r0.Height * 3 - 1
            StrF.Alignment = StringAlignment.Near
            StrF.LineAlignment = StringAlignment.Center
            If r1.Y < DGV.ColumnHeadersHeight + 1 Then
                Dim c As Region = e.Graphics.Clip
                e.Graphics.SetClip(New Rectangle(r1.X, DGV.ColumnHeadersHeight + 1, _
                                          r1.Width, r1.Height - (DGV.ColumnHeadersHeight + 1 - r1.Y)))
                e.Graphics.FillRectangle(brush, r1)
                r1.X = r1.X + 3
                e.Graphics.DrawString(strProb & "%信頼値", DGV.DefaultCellStyle.Font, brushstr, r1, StrF)
                r1.X = r1.X - 3
                DrawPartialLine(e.Graphics, r1, RECTTOP Or RECTRIGHT Or RECTBOTTOM)
                e.Graphics.Clip = c 'とりあえず保存した元のクリッピング領域に変更
                c.Dispose()
            Else
                e.Graphics.FillRectangle(brush, r1)
                r1.X = r1.X + 3
                e.Graphics.DrawString(strProb & "%信頼値", DGV.DefaultCellStyle.Font, brushstr, r1, StrF)
                r1.X = r1.X - 3
                DrawPartialLine(e.Graphics, r1, RECTTOP Or RECTRIGHT Or RECTBOTTOM)
            End If
            e.Handled = True
        ElseIf e.ColumnIndex = 2 And e.RowIndex >= 15 And e.RowIndex <= 16 Then
            ' Block 2's copy of the Xmax label, based on row 15.
            Dim r0 As Rectangle = DGV.GetCellDisplayRectangle(2, e.RowIndex, False)
            Dim r1 As New Rectangle

            Dim r2 As New Rectangle
            r1.X = r0.X
            r1.Y = r0.Y - (e.RowIndex - 15) * r0.Height
            r1.Width = r0.Width
            r1.Height = r0.Height * 2
            StrF.Alignment = StringAlignment.Near
            StrF.LineAlignment = StringAlignment.Center
            If r1.Y < DGV.ColumnHeadersHeight + 1 Then
                Dim c As Region = e.Graphics.Clip
                e.Graphics.SetClip(New Rectangle(r1.X, DGV.ColumnHeadersHeight + 1, _
                                          r1.Width, r1.Height - (DGV.ColumnHeadersHeight + 1 - r1.Y)))
                e.Graphics.FillRectangle(brush, r1)
                r1.X = r1.X + 3
                e.Graphics.DrawString("最大値(Xmax)", DGV.DefaultCellStyle.Font, brushstr, r1, StrF)
                r1.X = r1.X - 3
                DrawPartialLine(e.Graphics, r1, RECTRIGHT Or RECTBOTTOM)
                e.Graphics.Clip = c 'とりあえず保存した元のクリッピング領域に変更
                c.Dispose()
            Else
                e.Graphics.FillRectangle(brush, r1)
                r1.X = r1.X + 3
                e.Graphics.DrawString("最大値(Xmax)", DGV.DefaultCellStyle.Font, brushstr, r1, StrF)
                r1.X = r1.X - 3
                DrawPartialLine(e.Graphics, r1, RECTRIGHT Or RECTBOTTOM)
            End If
            e.Handled = True
        ElseIf e.ColumnIndex = 2 And e.RowIndex >= 17 And e.RowIndex <= 19 Then
            ' Block 2's confidence label, based on row 17.
            Dim r0 As Rectangle = DGV.GetCellDisplayRectangle(2, e.RowIndex, False)
            Dim r1 As New Rectangle

            Dim r2 As New Rectangle
            r1.X = r0.X
            r1.Y = r0.Y - (e.RowIndex - 17) * r0.Height
            r1.Width = r0.Width
            r1.Height = r0.Height * 3 - 1
            StrF.Alignment = StringAlignment.Near
            StrF.LineAlignment = StringAlignment.Center
            If r1.Y < DGV.ColumnHeadersHeight + 1 Then
                Dim c As Region = e.Graphics.Clip
                e.Graphics.SetClip(New Rectangle(r1.X, DGV.ColumnHeadersHeight + 1, _
                                          r1.Width, r1.Height - (DGV.ColumnHeadersHeight + 1 - r1.Y)))
                e.Graphics.FillRectangle(brush, r1)
                r1.X = r1.X + 3
                e.Graphics.DrawString(strProb & "%信頼値", DGV.DefaultCellStyle.Font, brushstr, r1, StrF)
                r1.X = r1.X - 3
                DrawPartialLine(e.Graphics, r1, RECTTOP Or RECTRIGHT Or RECTBOTTOM)
                e.Graphics.Clip = c 'とりあえず保存した元のクリッピング領域に変更
                c.Dispose()
            Else
                e.Graphics.FillRectangle(brush, r1)
                r1.X = r1.X + 3
                e.Graphics.DrawString(strProb & "%信頼値", DGV.DefaultCellStyle.Font, brushstr, r1, StrF)
                r1.X = r1.X - 3
                DrawPartialLine(e.Graphics, r1, RECTTOP Or RECTRIGHT Or RECTBOTTOM)
            End If
            e.Handled = True
        ElseIf e.ColumnIndex = 2 And e.RowIndex >= 30 And e.RowIndex <= 31 Then
            ' Block 3's Xmax label, based on row 30.
            Dim r0 As Rectangle = DGV.GetCellDisplayRectangle(2, e.RowIndex, False)
            Dim r1 As New Rectangle
            Dim r2 As New Rectangle
            r1.X = r0.X
            r1.Y = r0.Y - (e.RowIndex - 30) * r0.Height
            r1.Width = r0.Width
            r1.Height = r0.Height * 2
            StrF.Alignment = StringAlignment.Near
            StrF.LineAlignment = StringAlignment.Center
            If r1.Y < DGV.ColumnHeadersHeight + 1 Then
                Dim c As Region = e.Graphics.Clip
                e.Graphics.SetClip(New Rectangle(r1.X, DGV.ColumnHeadersHeight + 1, _
                                          r1.Width, r1.Height - (DGV.ColumnHeadersHeight + 1 - r1.Y)))
                e.Graphics.FillRectangle(brush, r1)
                r1.X = r1.X + 3
                e.Graphics.DrawString("最大値(Xmax)", DGV.DefaultCellStyle.Font, brushstr, r1, StrF)
                r1.X = r1.X - 3
                DrawPartialLine(e.Graphics, r1, RECTRIGHT Or RECTBOTTOM)
                e.Graphics.Clip = c 'とりあえず保存した元のクリッピング領域に変更
                c.Dispose()
            Else
                e.Graphics.FillRectangle(brush, r1)
                r1.X = r1.X + 3
                e.Graphics.DrawString("最大値(Xmax)", DGV.DefaultCellStyle.Font, brushstr, r1, StrF)
                r1.X = r1.X - 3
                DrawPartialLine(e.Graphics, r1, RECTRIGHT Or RECTBOTTOM)
            End If
            e.Handled = True
        ElseIf e.ColumnIndex = 2 And e.RowIndex >= 32 And e.RowIndex <= 34 Then
            ' Block 3's confidence label, based on row 32.
            Dim r0 As Rectangle = DGV.GetCellDisplayRectangle(2, e.RowIndex, False)
            Dim r1 As New Rectangle
            Dim r2 As New Rectangle
            r1.X = r0.X
            r1.Y = r0.Y - (e.RowIndex - 32) * r0.Height
            r1.Width = r0.Width
            r1.Height = r0.Height * 3 - 1

            StrF.Alignment = StringAlignment.Near
            StrF.LineAlignment = StringAlignment.Center
            If r1.Y < DGV.ColumnHeadersHeight + 1 Then
                Dim c As Region = e.Graphics.Clip
                e.Graphics.SetClip(New Rectangle(r1.X, DGV.ColumnHeadersHeight + 1, _
                                          r1.Width, r1.Height - (DGV.ColumnHeadersHeight + 1 - r1.Y)))
                e.Graphics.FillRectangle(brush, r1)
                r1.X = r1.X + 3
                e.Graphics.DrawString(strProb & "%信頼値", DGV.DefaultCellStyle.Font, brushstr, r1, StrF)
                r1.X = r1.X - 3
                DrawPartialLine(e.Graphics, r1, RECTTOP Or RECTRIGHT Or RECTBOTTOM)
                e.Graphics.Clip = c 'とりあえず保存した元のクリッピング領域に変更
                c.Dispose()
            Else
                e.Graphics.FillRectangle(brush, r1)
                r1.X = r1.X + 3
                e.Graphics.DrawString(strProb & "%信頼値", DGV.DefaultCellStyle.Font, brushstr, r1, StrF)
                r1.X = r1.X - 3
                DrawPartialLine(e.Graphics, r1, RECTTOP Or RECTRIGHT Or RECTBOTTOM)
            End If
            e.Handled = True

        ElseIf e.ColumnIndex = 6 And e.RowIndex >= 0 And e.RowIndex <= 9 Then
            ' The chart spans rows 0-9, which is 190 px at 19 px per row. The full height goes to
            ' DrawFGridChart; the height is reduced by 1 only afterwards, for the bottom border.
            Dim r0 As Rectangle = DGV.GetCellDisplayRectangle(6, e.RowIndex, False)
            Dim r1 As New Rectangle
            Dim r2 As New Rectangle
            r1.X = r0.X
            r1.Y = r0.Y - e.RowIndex * r0.Height
            r1.Width = r0.Width
            r1.Height = r0.Height * 10
            If r1.Y < DGV.ColumnHeadersHeight + 1 Then
                Dim c As Region = e.Graphics.Clip
                e.Graphics.SetClip(New Rectangle(r1.X, DGV.ColumnHeadersHeight + 1, _
                         r1.Width, r1.Height - (DGV.ColumnHeadersHeight + 1 - r1.Y)))
                e.Graphics.FillRectangle(brush, r1)
                If FlagtestLine(tLineNO(1)) Then
                    ' The chart is drawn only when this block's line is flagged. Its ratios come
                    ' from XMState(1, 1 to 3), which stay zero until 統計データ計算表示 runs in
                    ' Result_Shown, so any earlier paint shows 1 px bars at 0.0%.
                    DrawFGridChart(e.Graphics, r1, XMState(1, 1), XMState(1, 2), XMState(1, 3))
                End If
                r1.Height = r1.Height - 1 '「全試行回数」からみて位置調整
                DrawPartialLine(e.Graphics, r1, RECTBOTTOM)
                e.Graphics.Clip = c 'とりあえず保存した元のクリッピング領域に変更
                c.Dispose()
            Else
                e.Graphics.FillRectangle(brush, r1)
                If FlagtestLine(tLineNO(1)) Then
                    DrawFGridChart(e.Graphics, r1, XMState(1, 1), XMState(1, 2), XMState(1, 3))
                End If
                r1.Height = r1.Height - 1 '「全試行回数」からみて位置調整
                DrawPartialLine(e.Graphics, r1, RECTBOTTOM)
            End If
            e.Handled = True
        ElseIf e.ColumnIndex = 6 And e.RowIndex >= 10 And e.RowIndex <= 12 Then
            ' Rows 10-12 of column 6 hold the flight, rotation and slide counts from emFly,
            ' emRotate and emSlide in a 57 px box under the chart. Row 13 below keeps the plain
            ' total text set by 統計データ計算表示.
            Dim r0 As Rectangle = DGV.GetCellDisplayRectangle(6, e.RowIndex, False)
            Dim r1 As New Rectangle
            Dim r2 As New Rectangle
            r1.X = r0.X
            r1.Y = r0.Y - (e.RowIndex - 10) * r0.Height
            r1.Width = r0.Width
            r1.Height = r0.Height * 3
            If r1.Y < DGV.ColumnHeadersHeight + 1 Then
                Dim c As Region = e.Graphics.Clip
                e.Graphics.SetClip(New Rectangle(r1.X, DGV.ColumnHeadersHeight + 1, _
                         r1.Width, r1.Height - (DGV.ColumnHeadersHeight + 1 - r1.Y)))
                e.Graphics.FillRectangle(brush, r1)
                If FlagtestLine(tLineNO(1)) Then
                    Dim strData As String
                    ' ＭＳ ゴシック is fixed-pitch, so the padding below lines the three counts up
                    ' in one column.
                    Dim Font1 As New Font("ＭＳ ゴシック", 9)
                    Dim strBufB, strBuff As String
                    strBufB = emFly(0).ToString
                    ' PadLeft(4) right-aligns the count in four characters; for example, 37
                    ' becomes "  37". A count of five or more digits is shown in full,
                    ' without padding.
                    strData = "飛　行= " + strBufB.PadLeft(4) + " 回" + vbCrLf
                    Dim sizef As SizeF = e.Graphics.MeasureString(strData, Font1)
                    Dim sizefMax As SizeF = sizef
                    strBuff = emRotate(0).ToString
                    strData = strData + "回　転= " + strBuff.PadLeft(4) + " 回" + vbCrLf
                    sizef = e.Graphics.MeasureString(strData, Font1)
                    If sizef.Width > sizefMax.Width Then
                        sizefMax = sizef
                    End If
                    strBuff = emSlide(0).ToString
                    strData = strData + "すべり= " + strBuff.PadLeft(4) + " 回" + vbCrLf
                    sizef = e.Graphics.MeasureString(strData, Font1)
                    If sizef.Width > sizefMax.Width Then
                        sizefMax = sizef
                    End If

                    ' The three-line block is centred on the widest measured width, with 15 px
                    ' added to the box width and a height of three times sizefMax.Height.
                    r2.X = r1.X + (r1.Width - sizefMax.Width) / 2
                    r2.Y = r1.Y + (r1.Height - sizefMax.Height * 3) / 2
                    r2.Width = sizefMax.Width + 15
                    r2.Height = sizefMax.Height * 3
                    StrF.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(strData, Font1, brushstr, r2, StrF)
                    Font1.Dispose()
                End If

                r1.Height = r1.Height - 1 '「全試行回数」からみて位置調整
                DrawPartialLine(e.Graphics, r1, RECTBOTTOM)
                e.Graphics.Clip = c
                c.Dispose()
            Else
                e.Graphics.FillRectangle(brush, r1)
                If FlagtestLine(tLineNO(1)) Then
                    Dim strData As String
                    Dim Font1 As New Font("ＭＳ ゴシック", 9)
                    Dim strBufB, strBuff As String

                    strBufB = emFly(0).ToString
                    strData = "飛　行= " + strBufB.PadLeft(4) + " 回" + vbCrLf
                    Dim sizef As SizeF = e.Graphics.MeasureString(strData, Font1)
                    Dim sizefMax As SizeF = sizef
                    strBuff = emRotate(0).ToString
                    strData = strData + "回　転= " + strBuff.PadLeft(4) + " 回" + vbCrLf
                    sizef = e.Graphics.MeasureString(strData, Font1)
                    If sizef.Width > sizefMax.Width Then
                        sizefMax = sizef
                    End If
                    strBuff = emSlide(0).ToString
                    strData = strData + "すべり= " + strBuff.PadLeft(4) + " 回" + vbCrLf
                    sizef = e.Graphics.MeasureString(strData, Font1)
                    If sizef.Width > sizefMax.Width Then
                        sizefMax = sizef
                    End If

                    r2.X = r1.X + (r1.Width - sizefMax.Width) / 2
                    r2.Y = r1.Y + (r1.Height - sizefMax.Height * 3) / 2
                    r2.Width = sizefMax.Width + 15
                    r2.Height = sizefMax.Height * 3
                    StrF.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(strData, Font1, brushstr, r2, StrF)
                    Font1.Dispose()
                End If

                r1.Height = r1.Height - 1 '「全試行回数」からみて位置調整
                DrawPartialLine(e.Graphics, r1, RECTBOTTOM)
            End If
            e.Handled = True
        ElseIf e.ColumnIndex = 6 And e.RowIndex >= 15 And e.RowIndex <= 24 Then
            ' Block 2 chart over rows 15-24, using ratios XMState(2, 1 to 3).
            Dim r0 As Rectangle = DGV.GetCellDisplayRectangle(6, e.RowIndex, False)
            Dim r1 As New Rectangle
            Dim r2 As New Rectangle
            r1.X = r0.X
            r1.Y = r0.Y - (e.RowIndex - 15) * r0.Height
            r1.Width = r0.Width
            r1.Height = r0.Height * 10
            If r1.Y < DGV.ColumnHeadersHeight + 1 Then
                Dim c As Region = e.Graphics.Clip
                e.Graphics.SetClip(New Rectangle(r1.X, DGV.ColumnHeadersHeight + 1, _
                           r1.Width, r1.Height - (DGV.ColumnHeadersHeight + 1 - r1.Y)))
                e.Graphics.FillRectangle(brush, r1)
                If FlagtestLine(tLineNO(2)) Then
                    DrawFGridChart(e.Graphics, r1, XMState(2, 1), XMState(2, 2), XMState(2, 3))
                End If
                r1.Height = r1.Height - 1 '「全試行回数」からみて位置調整
                DrawPartialLine(e.Graphics, r1, RECTBOTTOM)
                e.Graphics.Clip = c 'とりあえず保存した元のクリッピング領域に変更
                c.Dispose()
            Else
                e.Graphics.FillRectangle(brush, r1)
                If FlagtestLine(tLineNO(2)) Then
                    DrawFGridChart(e.Graphics, r1, XMState(2, 1), XMState(2, 2), XMState(2, 3))
                End If
                r1.Height = r1.Height - 1 '「全試行回数」からみて位置調整
                DrawPartialLine(e.Graphics, r1, RECTBOTTOM)
            End If
            e.Handled = True
        ElseIf e.ColumnIndex = 6 And e.RowIndex >= 25 And e.RowIndex <= 27 Then
            ' Block 2 counts over rows 25-27, using counter index 1.
            Dim r0 As Rectangle = DGV.GetCellDisplayRectangle(6, e.RowIndex, False)
            Dim r1 As New Rectangle
            Dim r2 As New Rectangle
            r1.X = r0.X
            r1.Y = r0.Y - (e.RowIndex - 25) * r0.Height
            r1.Width = r0.Width
            r1.Height = r0.Height * 3
            If r1.Y < DGV.ColumnHeadersHeight + 1 Then
                Dim c As Region = e.Graphics.Clip
                e.Graphics.SetClip(New Rectangle(r1.X, DGV.ColumnHeadersHeight + 1, _
                           r1.Width, r1.Height - (DGV.ColumnHeadersHeight + 1 - r1.Y)))
                e.Graphics.FillRectangle(brush, r1)
                If FlagtestLine(tLineNO(2)) Then
                    Dim strData As String
                    Dim Font1 As New Font("ＭＳ ゴシック", 9)
                    Dim strBufB, strBuff As String

                    strBufB = emFly(1).ToString
                    strData = "飛　行= " + strBufB.PadLeft(4) + " 回" + vbCrLf
                    Dim sizef As SizeF = e.Graphics.MeasureString(strData, Font1)
                    Dim sizefMax As SizeF = sizef
                    strBuff = emRotate(1).ToString
                    strData = strData + "回　転= " + strBuff.PadLeft(4) + " 回" + vbCrLf
                    sizef = e.Graphics.MeasureString(strData, Font1)
                    If sizef.Width > sizefMax.Width Then
                        sizefMax = sizef
                    End If
                    strBuff = emSlide(1).ToString
                    strData = strData + "すべり= " + strBuff.PadLeft(4) + " 回" + vbCrLf
                    sizef = e.Graphics.MeasureString(strData, Font1)
                    If sizef.Width > sizefMax.Width Then
                        sizefMax = sizef
                    End If

                    r2.X = r1.X + (r1.Width - sizefMax.Width) / 2
                    r2.Y = r1.Y + (r1.Height - sizefMax.Height * 3) / 2
                    r2.Width = sizefMax.Width + 15
                    r2.Height = sizefMax.Height * 3
                    StrF.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(strData, Font1, brushstr, r2, StrF)
                    Font1.Dispose()
                End If

                r1.Height = r1.Height - 1 '「全試行回数」からみて位置調整
                DrawPartialLine(e.Graphics, r1, RECTBOTTOM)
                e.Graphics.Clip = c
                c.Dispose()
            Else
                e.Graphics.FillRectangle(brush, r1)
                If FlagtestLine(tLineNO(2)) Then
                    Dim strData As String
                    Dim Font1 As New Font("ＭＳ ゴシック", 9)
                    Dim strBufB, strBuff As String

                    strBufB = emFly(1).ToString
                    strData = "飛　行= " + strBufB.PadLeft(4) + " 回" + vbCrLf
                    Dim sizef As SizeF = e.Graphics.MeasureString(strData, Font1)
                    Dim sizefMax As SizeF = sizef
                    strBuff = emRotate(1).ToString
                    strData = strData + "回　転= " + strBuff.PadLeft(4) + " 回" + vbCrLf
                    sizef = e.Graphics.MeasureString(strData, Font1)
                    If sizef.Width > sizefMax.Width Then
                        sizefMax = sizef
                    End If
                    strBuff = emSlide(1).ToString
                    strData = strData + "すべり= " + strBuff.PadLeft(4) + " 回" + vbCrLf
                    sizef = e.Graphics.MeasureString(strData, Font1)
                    If sizef.Width > sizefMax.Width Then
                        sizefMax = sizef
                    End If

                    r2.X = r1.X + (r1.Width - sizefMax.Width) / 2
                    r2.Y = r1.Y + (r1.Height - sizefMax.Height * 3) / 2
                    r2.Width = sizefMax.Width + 15
                    r2.Height = sizefMax.Height * 3
                    StrF.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(strData, Font1, brushstr, r2, StrF)
                    Font1.Dispose()
                End If

                r1.Height = r1.Height - 1 '「全試行回数」からみて位置調整
                DrawPartialLine(e.Graphics, r1, RECTBOTTOM)
            End If
            e.Handled = True
        ElseIf e.ColumnIndex = 6 And e.RowIndex >= 30 And e.RowIndex <= 39 Then
            ' Block 3 chart over rows 30-39, using ratios XMState(3, 1 to 3).
            Dim r0 As Rectangle = DGV.GetCellDisplayRectangle(6, e.RowIndex, False)
            Dim r1 As New Rectangle
            Dim r2 As New Rectangle
            r1.X = r0.X
            r1.Y = r0.Y - (e.RowIndex - 30) * r0.Height
            r1.Width = r0.Width
            r1.Height = r0.Height * 10
            If r1.Y < DGV.ColumnHeadersHeight + 1 Then
                Dim c As Region = e.Graphics.Clip
                e.Graphics.SetClip(New Rectangle(r1.X, DGV.ColumnHeadersHeight + 1, _
                           r1.Width, r1.Height - (DGV.ColumnHeadersHeight + 1 - r1.Y)))
                e.Graphics.FillRectangle(brush, r1)
                If FlagtestLine(tLineNO(3)) Then
                    DrawFGridChart(e.Graphics, r1, XMState(3, 1), XMState(3, 2), XMState(3, 3))
                End If
                r1.Height = r1.Height - 1 '「全試行回数」からみて位置調整
                DrawPartialLine(e.Graphics, r1, RECTBOTTOM)
                e.Graphics.Clip = c 'とりあえず保存した元のクリッピング領域に変更
                c.Dispose()
            Else
                e.Graphics.FillRectangle(brush, r1)
                If FlagtestLine(tLineNO(3)) Then
                    DrawFGridChart(e.Graphics, r1, XMState(3, 1), XMState(3, 2), XMState(3, 3))
                End If
                r1.Height = r1.Height - 1 '「全試行回数」からみて位置調整
                DrawPartialLine(e.Graphics, r1, RECTBOTTOM)
            End If
            e.Handled = True
        ElseIf e.ColumnIndex = 6 And e.RowIndex >= 40 And e.RowIndex <= 42 Then
            ' Block 3 counts over rows 40-42, using counter index 2.
            Dim r0 As Rectangle = DGV.GetCellDisplayRectangle(6, e.RowIndex, False)
            Dim r1 As New Rectangle
            Dim r2 As New Rectangle
            r1.X = r0.X
            r1.Y = r0.Y - (e.RowIndex - 40) * r0.Height
            r1.Width = r0.Width
            r1.Height = r0.Height * 3
            If r1.Y < DGV.ColumnHeadersHeight + 1 Then
                Dim c As Region = e.Graphics.Clip
                e.Graphics.SetClip(New Rectangle(r1.X, DGV.ColumnHeadersHeight + 1, _
                           r1.Width, r1.Height - (DGV.ColumnHeadersHeight + 1 - r1.Y)))
                e.Graphics.FillRectangle(brush, r1)
                If FlagtestLine(tLineNO(3)) Then
                    Dim strData As String
                    Dim Font1 As New Font("ＭＳ ゴシック", 9)
                    Dim strBufB, strBuff As String

                    strBufB = emFly(2).ToString
                    strData = "飛　行= " + strBufB.PadLeft(4) + " 回" + vbCrLf
                    Dim sizef As SizeF = e.Graphics.MeasureString(strData, Font1)
                    Dim sizefMax As SizeF = sizef
                    strBuff = emRotate(2).ToString
                    strData = strData + "回　転= " + strBuff.PadLeft(4) + " 回" + vbCrLf
                    sizef = e.Graphics.MeasureString(strData, Font1)
                    If sizef.Width > sizefMax.Width Then
                        sizefMax = sizef
                    End If
                    strBuff = emSlide(2).ToString
                    strData = strData + "すべり= " + strBuff.PadLeft(4) + " 回" + vbCrLf
                    sizef = e.Graphics.MeasureString(strData, Font1)
                    If sizef.Width > sizefMax.Width Then
                        sizefMax = sizef
                    End If

                    r2.X = r1.X + (r1.Width - sizefMax.Width) / 2
                    r2.Y = r1.Y + (r1.Height - sizefMax.Height * 3) / 2
                    r2.Width = sizefMax.Width + 15
                    r2.Height = sizefMax.Height * 3
                    StrF.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(strData, Font1, brushstr, r2, StrF)
                    Font1.Dispose()
                End If

                r1.Height = r1.Height - 1 '「全試行回数」からみて位置調整
                DrawPartialLine(e.Graphics, r1, RECTBOTTOM)
                e.Graphics.Clip = c
                c.Dispose()
            Else
                e.Graphics.FillRectangle(brush, r1)
                If FlagtestLine(tLineNO(3)) Then
                    Dim strData As String
                    Dim Font1 As New Font("ＭＳ ゴシック", 9)
                    Dim strBufB, strBuff As String

                    strBufB = emFly(2).ToString
                    strData = "飛　行= " + strBufB.PadLeft(4) + " 回" + vbCrLf
                    Dim sizef As SizeF = e.Graphics.MeasureString(strData, Font1)
                    Dim sizefMax As SizeF = sizef
                    strBuff = emRotate(2).ToString
                    strData = strData + "回　転= " + strBuff.PadLeft(4) + " 回" + vbCrLf
                    sizef = e.Graphics.MeasureString(strData, Font1)
                    If sizef.Width > sizefMax.Width Then
                        sizefMax = sizef
                    End If
                    strBuff = emSlide(2).ToString
                    strData = strData + "すべり= " + strBuff.PadLeft(4) + " 回" + vbCrLf
                    sizef = e.Graphics.MeasureString(strData, Font1)
                    If sizef.Width > sizefMax.Width Then
                        sizefMax = sizef
                    End If

                    r2.X = r1.X + (r1.Width - sizefMax.Width) / 2
                    r2.Y = r1.Y + (r1.Height - sizefMax.Height * 3) / 2
                    r2.Width = sizefMax.Width + 15
                    r2.Height = sizefMax.Height * 3
                    StrF.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(strData, Font1, brushstr, r2, StrF)
                    Font1.Dispose()
                End If

                r1.Height = r1.Height - 1 '「全試行回数」からみて位置調整
                DrawPartialLine(e.Graphics, r1, RECTBOTTOM)
            End If
            e.Handled = True
        End If
        ' The brushes and pen created at the top are released here; the header-cell exit above
        ' releases its own.
        brush.Dispose()
        brushstr.Dispose()
        pen.Dispose()
    End Sub

    ''' <summary>
    ''' Returns, in grid coordinates, the display rectangle of the first row from StartRowIndex to
    ''' EndRowIndex whose Visible property is True in the given column, skipping negative indices;
    ''' if no such row exists, it returns Rectangle.Empty. With cutOverflow False, a partly
    ''' displayed row yields its whole cell rectangle.
    ''' </summary>
    Private Function GetVisibleRowRectangle(ByVal sender As Object, ByVal ColumnIndex As Integer, ByVal StartRowIndex As Integer, ByVal EndRowIndex As Integer) As System.Drawing.Rectangle
        Dim DGV As DataGridView = CType(sender, DataGridView)
        For i As Integer = StartRowIndex To EndRowIndex
            If i >= 0 AndAlso DGV.Rows(i).Visible Then
                GetVisibleRowRectangle = DGV.GetCellDisplayRectangle(ColumnIndex, i, False)
                Return GetVisibleRowRectangle
            End If
        Next
        GetVisibleRowRectangle = Rectangle.Empty
    End Function


    ''' <summary>
    ''' Runs the full layout of the grid and its buttons whenever FlagScreen is set, or on a
    ''' maximized resize before the form is shown. After the form is shown, any other resize only
    ''' updates the scroll bars.
    ''' </summary>
    Private Sub Result_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Skipped while Load is maximizing the form (FlagResize False) and while the main window
        ' is minimized.
        If FlagResize = False Then Exit Sub
        If frmMain.WindowState = FormWindowState.Minimized Then Exit Sub
        Try
            If FlagScreen = True Or (FlagFormShown = False And _
                    Me.WindowState = FormWindowState.Maximized) Then
                ''フォーム最大化の場合
                If frmMain.WindowState = FormWindowState.Maximized And _
                        Me.WindowState = FormWindowState.Maximized Then
                    ' The shared size values are refreshed only when both the main window and this
                    ' form are maximized: the usable client size goes into MaxScaleHeight and
                    ' MaxScaleWidth, and the main window's frame, strip and panel offsets go into
                    ' ScreenBT* and MDI*. Otherwise the stored values are reused.
                    MaxScaleHeight = Me.ClientRectangle.Height
                    MaxScaleWidth = Me.ClientRectangle.Width
                    ScreenBTY = ScreenYsize - frmMain.Height
                    ScreenBTX = ScreenXsize - frmMain.Width
                    MDIY = frmMain.Height - frmMain.ClientRectangle.Height + frmMain.MenuStrip1.Height + frmMain.ToolStrip1.Height
                    MDIX = frmMain.Width - frmMain.ClientRectangle.Width + frmMain.Panel1.Width - Me.Left
                End If

                ' The grid gets the smaller of FGridHeight and the room below FGrid.Top. For
                ' example, MaxScaleHeight 700 and Top 50 give 650 instead of 874.
                If FGridHeight < MaxScaleHeight - FGrid.Top Then
                    FGrid.Height = FGridHeight
                Else
                    FGrid.Height = MaxScaleHeight - FGrid.Top
                End If

                結果一覧表印刷.Left = FGrid.Left + FGrid.Width + 5
                斜面特性グラフ.Left = 結果一覧表印刷.Left
                ' Label6 sits 3 px below the grid, right-aligned with it. It and the two buttons
                ' follow FGrid's size, so they are placed only after the grid height is set.
                Label6.Top = FGrid.Top + FGrid.Height + 3
                Label6.Left = FGrid.Left + FGrid.Width - Label6.Width
                ' SetScrollBar sets each bar's Maximum before the stored Hmove3 and Vmove3 are
                ' restored. A stored value outside the new range makes the Value setter throw, and
                ' the Catch below reports it.
                Call SetScrollBar()
                HScroll2.Value = Hmove3
                VScroll3.Value = Vmove3
                ' FlagScreen is cleared so the full layout runs again only when FlagScreen is set
                ' anew.
                FlagScreen = False
            Else
                ' After the form is shown, a resize outside that case only reconfigures the scroll
                ' bars.
                If FlagFormShown = True Then
                    Call SetScrollBar()
                End If
            End If
        Catch ex As Exception
            ' Any exception during layout is shown with "Evlatia" as the caption. FlagScreen is
            ' cleared so the next resize does not take the full-layout branch because of it.
            MessageBox.Show(ex.Message, "Evlatia", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            FlagScreen = False
        End Try

    End Sub

    ''' <summary>
    ''' Positions and sizes BackPanel and the two scroll bars for the main window's current state.
    ''' Before the form is shown, it sizes BackPanel from the shared screen values; on the first
    ''' call after it is shown, it resets BackPanel and both scroll positions once. Each bar's
    ''' Maximum decides how far the ValueChanged handlers can move BackPanel.
    ''' </summary>
    Private Sub SetScrollBar()
        ' Runs once after the form is shown: BackPanel is fitted to MaxScaleWidth by
        ' MaxScaleHeight at (0, −26), and both bars and their stored values go back to zero.
        If FlagFormShown = True And FlagManuallyResized = False Then
            FlagManuallyResized = True
            BackPanel.SetBounds(0, -26, MaxScaleWidth, MaxScaleHeight)
            ' The baseline is stored before the Values are zeroed, so the ValueChanged handlers
            ' that the zeroing fires leave BackPanel exactly where SetBounds put it.
            BackPanelLeft = BackPanel.Left
            BackPanelTop = BackPanel.Top
            HScroll2.Value = 0
            VScroll3.Value = 0
            Hmove3 = 0
            Vmove3 = 0
        End If
        ' Before the form is shown, BackPanel is hidden (Result_Shown shows it) and placed at the
        ' origin. When ScreenYsize is 600 its height is the grid's bottom plus 50, and when
        ' ScreenXsize is 800 its width is 885; otherwise it takes the MaxScale sizes.
        If FlagFormShown = False Then
            With BackPanel
                .Visible = False
                .Top = 0
                .Left = 0
                If ScreenYsize = 600 Then
                    .Height = FGrid.Top + FGrid.Height + 50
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

        ' With the main window in normal state, both bars are shown, and their ranges are measured
        ' against the main window's client area.
        If frmMain.WindowState = FormWindowState.Normal Then
            ''----------------------フォームノーマル時------------------------------------------- ''
            Vmove4 = 0  'VScroll4がないのでダミー

            ' With ScreenXsize 800, the horizontal position is reset to zero after the form is
            ' shown, and the range is based on the fixed 885 px panel width instead of
            ' MaxScaleWidth.
            If ScreenXsize = 800 Then
                If FlagFormShown = True Then
                    HScroll2.Value = 0
                    Hmove3 = 0
                End If

                With HScroll2
                    .Visible = True
                    .BringToFront()
                    .Top = Me.ClientRectangle.Height - .Height
                    .Width = Me.ClientRectangle.Width - VScroll3.Width
                    .LargeChange = 300
                    .SmallChange = 30
                    ' A scroll bar's Value can reach only Maximum − LargeChange + 1, so the + 300
                    ' − 1 cancels LargeChange, and the travel is 885 − the client width + 20 ×
                    ' m_SCX. For example, a client width of 800 and m_SCX 1 give Maximum 404 and a
                    ' largest Value of 105.
                    .Maximum = 885 - frmMain.ClientRectangle.Width + 20 * m_SCX + 300 - 1
                End With
            Else
                With HScroll2
                    .Visible = True
                    .BringToFront()
                    .Top = Me.ClientRectangle.Height - .Height
                    .Width = Me.ClientRectangle.Width - VScroll3.Width
                    .LargeChange = 300
                    .SmallChange = 30
                    .Maximum = MaxScaleWidth - frmMain.ClientRectangle.Width + 20 * m_SCX + 300 - 1
                End With
            End If
            If ScreenYsize = 600 And FlagFormShown = True Then
                VScroll3.Value = 0
                Vmove3 = 0
            End If
            With VScroll3
                .Visible = True
                .BringToFront()
                .Top = 0
                .Left = Me.ClientRectangle.Width - .Width
                .Height = Me.ClientRectangle.Height - HScroll2.Height
                .LargeChange = 300
                .SmallChange = 30
                ' The same rule applies vertically: the travel is the grid's bottom minus the main
                ' window's client height less its menu, tool and status strips, plus 150 × m_SCY.
                .Maximum = FGrid.Top + FGrid.Height - (frmMain.ClientRectangle.Height - frmMain.MenuStrip1.Height - frmMain.ToolStrip1.Height - frmMain.StatusStrip1.Height) + 150 * m_SCY + 300 - 1
            End With

        ElseIf frmMain.WindowState = FormWindowState.Maximized Then
            ''----------------------フォーム最大化時------------------------------------------------- ''
            If ScreenXsize = 800 Then
                With HScroll2
                    If FlagFormShown Then
                        .Value = 0
                        Hmove3 = 0
                    End If
                    .Visible = True
                    .BringToFront()
                    .Top = Me.ClientRectangle.Height - .Height
                    .Width = Me.ClientRectangle.Width - VScroll3.Width
                    .LargeChange = 300
                    .SmallChange = 30
                    ' Maximized with ScreenXsize 800, the travel is 885 − MaxScaleWidth + 20 ×
                    ' m_SCX; for MaxScaleWidth 800 and m_SCX 1, that is 105 px.
                    .Maximum = 885 - MaxScaleWidth + 20 * m_SCX + 300 - 1
                End With
            Else
                ' Any other ScreenXsize hides the horizontal bar, and before the form is shown it
                ' also puts BackPanel back at Left 0.
                HScroll2.Visible = False
                HScroll2.Value = 0
                If FlagFormShown = False Then
                    BackPanel.Left = 0
                    Hmove3 = 0
                End If
            End If
            If ScreenYsize = 600 Then
                With VScroll3
                    If FlagFormShown Then
                        .Value = 0
                        Vmove3 = 0
                    End If
                    .Visible = True
                    .BringToFront()
                    .Top = 0
                    .Left = Me.ClientRectangle.Width - .Width
                    .Height = Me.ClientRectangle.Height - HScroll2.Height
                    .LargeChange = 300
                    .SmallChange = 30
                    ' The vertical travel when maximized is the grid's bottom − MaxScaleHeight +
                    ' 150 × m_SCY.
                    .Maximum = FGrid.Top + FGrid.Height - MaxScaleHeight + 150 * m_SCY + 300 - 1
                End With
                Vmove4 = 0
            Else
                VScroll3.Visible = False
                VScroll3.Value = 0
                If FlagFormShown = False Then
                    BackPanel.Top = 0
                    Vmove3 = 0
                End If
            End If
        End If
        ' Before the form is shown, the layout above fixes BackPanel's position, and that position
        ' becomes the baseline the scroll handlers offset from.
        If FlagFormShown = False Then
            BackPanelLeft = BackPanel.Left
            BackPanelTop = BackPanel.Top
        End If
    End Sub

    Private Sub Result_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeBegin
    End Sub

    ''' <summary>
    ''' Completes start-up once the form is on screen. It shows the BackPanel that SetScrollBar hid,
    ''' sets FlagFormShown, fills the statistics, repaints the grid so the owner-drawn cells read
    ''' the new counters and ratios, gives the grid focus and closes the progress window opened in
    ''' Load.
    ''' </summary>
    Private Sub Result_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        BackPanel.Visible = True
        Call FGrid.Refresh()
        Me.Refresh()
        ' From here on, Result_Resize and SetScrollBar take their after-shown paths.
        FlagFormShown = True

        統計データ計算表示()
        FGrid.Refresh()
        FGrid.Select()
        calculating.Close()
    End Sub

    Private Sub SetPicChart()
    End Sub
    ''' <summary>
    ''' Draws one motion-form bar chart inside the span r1 passed by FGrid_CellPainting: a frame
    ''' with ticks at 0, 0.5 and 1, three bars for MState1 to MState3 labelled 飛行, 回転 and すべり
    ''' (flight, rotation, slide), and a percentage above each bar. All positions are offsets from
    ''' r1, so the chart follows the span when the grid scrolls, and the caller's clip limits it.
    ''' </summary>
    Private Sub DrawFGridChart(ByVal g As Graphics, ByVal r1 As Rectangle, ByVal MState1 As Single, ByVal MState2 As Single, ByVal MState3 As Single)
        Dim joutai As Integer
        Const BarWidth As Integer = 20    '棒グラフ幅
        Const RightSpace As Integer = 20
        Dim J1Color As Color = ToColor(GridColor)

        ' The plot area starts 20 px in from the span's left edge, and Y0 is the 30 px strip under
        ' it that holds the category labels.
        Dim X0 As Integer = r1.Left + 20
        Dim Y0 As Integer = 30
        Dim DataWidth As Integer
        ' For the 151 px column, the plot is 151 − 38 = 113 px wide, or 108 px when
        ' FGrid.IsScrollBarVisible is True.
        If FGrid.IsScrollBarVisible = False Then
            DataWidth = r1.Width - 20 - 18
        Else
            DataWidth = r1.Width - 20 - 18 - 5
        End If
        ' For a 190 px span, the plot is 130 px tall, leaving 30 px above it for the percentage
        ' labels and 30 px below.
        Dim DataHeight As Integer = r1.Height - 60

        ' The three bars leave four equal gaps: (113 − 3 × 20) / 4 = 13.25, which CInt rounds to
        ' 13. The bars are drawn RightSpace (20 px) wide at X0 + 13, X0 + 46 and X0 + 79, so the
        ' last ends at X0 + 99 inside the 113 px frame.
        Dim BarWidth1 As Integer = CInt((DataWidth - BarWidth * 3) / 4)
        Dim QHeight As Integer = CInt(DataHeight / 2)

        Dim J1Pen As New Pen(J1Color, 1)
        g.DrawRectangle(J1Pen, X0, r1.Top + r1.Height - Y0 - DataHeight, DataWidth, DataHeight)
        g.DrawLine(J1Pen, X0 - 3, r1.Top + r1.Height - Y0 - QHeight, X0 + DataWidth, r1.Top + r1.Height - Y0 - QHeight)
        g.DrawLine(J1Pen, X0 - 3, r1.Top + r1.Height - Y0, X0, r1.Top + r1.Height - Y0)
        g.DrawLine(J1Pen, X0 - 3, r1.Top + r1.Height - Y0 - DataHeight, X0, r1.Top + r1.Height - Y0 - DataHeight)
        J1Pen.Dispose()
        Dim Font1 As New Font("ＭＳ Ｐゴシック", 9)
        Dim str As String

        str = Space(1) + "0"

        Dim szf0 As SizeF = g.MeasureString(str, Font1)
        ' Each tick label is right-aligned to end where its tick starts and is centred vertically
        ' on it, nudged down 1 px.
        g.DrawString(str, Font1, Brushes.Black, X0 - 3 - szf0.Width, r1.Top + r1.Height - Y0 - szf0.Height / 2 + 1)
        str = "0.5"
        szf0 = g.MeasureString(str, Font1)
        g.DrawString(str, Font1, Brushes.Black, X0 - 3 - szf0.Width, r1.Top + r1.Height - QHeight - Y0 - szf0.Height / 2 + 1)
        str = Space(1) + "1"
        szf0 = g.MeasureString(str, Font1)
        g.DrawString(str, Font1, Brushes.Black, X0 - 3 - szf0.Width, r1.Top + r1.Height - DataHeight - Y0 - szf0.Height / 2 + 1)
        Font1.Dispose()

        Font1 = New Font("ＭＳ Ｐゴシック", 8)
        str = "飛行"
        szf0 = g.MeasureString(str, Font1)
        ' Category labels are centred on each bar's centre (bar left + RightSpace / 2), 15 px
        ' above the span's bottom plus a 3 px nudge down.
        g.DrawString(str, Font1, Brushes.Black, X0 + BarWidth1 + RightSpace / 2 - szf0.Width / 2, r1.Top + r1.Height - (Y0 / 2) - szf0.Height / 2 + 3)
        str = "回転"
        szf0 = g.MeasureString(str, Font1)
        g.DrawString(str, Font1, Brushes.Black, X0 + BarWidth1 * 2 + RightSpace + RightSpace / 2 - szf0.Width / 2, r1.Top + r1.Height - (Y0 / 2) - szf0.Height / 2 + 3)
        str = "すべり"
        szf0 = g.MeasureString(str, Font1)
        g.DrawString(str, Font1, Brushes.Black, X0 + BarWidth1 * 3 + RightSpace * 2 + RightSpace / 2 - szf0.Width / 2, r1.Top + r1.Height - (Y0 / 2) - szf0.Height / 2 + 3)

        Font1.Dispose()


        Font1 = New Font("ＭＳ Ｐゴシック", 9)
        ' A bar's height is its ratio times the plot height: 0.625 × 130 = 81.25, which CInt
        ' rounds to 81 px, drawn upward from the frame's bottom.
        joutai = CInt(DataHeight * MState1)
        ' A ratio that rounds to 0 px still gets a 1 px bar, as happens when 統計データ計算表示 sets
        ' XMState to 0 for fewer than 20 data.
        If joutai = 0 Then joutai = 1
        Dim r As Rectangle = New Rectangle(X0 + BarWidth1, r1.Top + r1.Height - Y0 - joutai, RightSpace, joutai)
        '↓四角形におけるx、y座標はrectangleのx,yと同じ

        Dim BarBrush As New SolidBrush(ToColor(RGB(194, 63, 194)))
        g.FillRectangle(BarBrush, r)
        BarBrush.Dispose()
        ' The percentage label has one decimal, so 0.625 shows as "62.5%"; it is centred on the
        ' bar and placed 2 px above its top.
        str = (MState1 * 100).ToString("##0.0") + "%"
        szf0 = g.MeasureString(str, Font1)
        g.DrawString(str, Font1, Brushes.Black, X0 + BarWidth1 + RightSpace / 2 - szf0.Width / 2, r1.Top + r1.Height - Y0 - joutai - 2 - szf0.Height)
        joutai = CInt(DataHeight * MState2)
        If joutai = 0 Then joutai = 1
        ' The second and third bars each shift right by BarWidth1 + RightSpace and are filled blue
        ' and orange; the first uses an RGB colour passed through ToColor.
        r = New Rectangle(X0 + BarWidth1 * 2 + RightSpace, r1.Top + r1.Height - Y0 - joutai, RightSpace, joutai)
        g.FillRectangle(Brushes.Blue, r)
        str = (MState2 * 100).ToString("##0.0") + "%"
        szf0 = g.MeasureString(str, Font1)
        g.DrawString(str, Font1, Brushes.Black, X0 + BarWidth1 * 2 + RightSpace + RightSpace / 2 - szf0.Width / 2, r1.Top + r1.Height - Y0 - joutai - 2 - szf0.Height)
        joutai = CInt(DataHeight * MState3)
        If joutai = 0 Then joutai = 1
        r = New Rectangle(X0 + BarWidth1 * 3 + RightSpace * 2, r1.Top + r1.Height - Y0 - joutai, RightSpace, joutai)
        g.FillRectangle(Brushes.Orange, r)
        str = (MState3 * 100).ToString("##0.0") + "%"
        szf0 = g.MeasureString(str, Font1)
        g.DrawString(str, Font1, Brushes.Black, X0 + BarWidth1 * 3 + RightSpace * 2 + RightSpace / 2 - szf0.Width / 2, r1.Top + r1.Height - Y0 - joutai - 2 - szf0.Height)
        Font1.Dispose()
    End Sub
    ''' <summary>
    ''' Draws the same chart into a new bitmap sized to Pict and set as its Image, with X0 fixed 20
    ''' px from the bitmap's left. The geometry and formulas match DrawFGridChart, with bmp.Height
    ''' in place of r1.Top + r1.Height and no scroll bar allowance.
    ''' </summary>
    Private Sub DrawChart(ByVal Pict As PictureBox, ByVal MState1 As Single, ByVal MState2 As Single, ByVal MState3 As Single)
        Dim bmp As New Bitmap(Pict.Width, Pict.Height)
        Dim joutai As Integer
        Const BarWidth As Integer = 20    '棒グラフ幅
        Const RightSpace As Integer = 20
        Dim J1Color As Color = ToColor(GridColor)

        Const X0 As Integer = 20
        Const Y0 As Integer = 30
        Dim DataWidth As Integer
        Dim DataHeight As Integer
        Dim BarWidth1 As Integer
        Dim QHeight As Integer
        ' The bitmap is assigned as the image first, and the Graphics is then taken from
        ' Pict.Image, the same bitmap, so everything drawn lands in the picture box's image.
        Pict.Image = bmp

        Dim g As Graphics
        g = Graphics.FromImage(Pict.Image)

        DataWidth = bmp.Width - 20 - 18
        DataHeight = bmp.Height - 60

        BarWidth1 = CInt((DataWidth - BarWidth * 3) / 4)
        QHeight = CInt(DataHeight / 2)

        g.DrawRectangle(New Pen(J1Color, 1), X0, bmp.Height - Y0 - DataHeight, DataWidth, DataHeight)
        g.DrawLine(New Pen(J1Color, 1), X0 - 3, bmp.Height - Y0 - QHeight, X0 + DataWidth, bmp.Height - Y0 - QHeight)
        g.DrawLine(New Pen(J1Color, 1), X0 - 3, bmp.Height - Y0, X0, bmp.Height - Y0)
        g.DrawLine(New Pen(J1Color, 1), X0 - 3, bmp.Height - Y0 - DataHeight, X0, bmp.Height - Y0 - DataHeight)
        Dim Font1 As New Font("ＭＳ Ｐゴシック", 9)
        Dim str As String

        str = Space(1) + "0"

        Dim szf0 As SizeF = g.MeasureString(str, Font1)
        g.DrawString(str, Font1, Brushes.Black, X0 - 3 - szf0.Width, bmp.Height - Y0 - szf0.Height / 2 + 1)
        str = "0.5"
        szf0 = g.MeasureString(str, Font1)
        g.DrawString(str, Font1, Brushes.Black, X0 - 3 - szf0.Width, bmp.Height - QHeight - Y0 - szf0.Height / 2 + 1)
        str = Space(1) + "1"
        szf0 = g.MeasureString(str, Font1)
        g.DrawString(str, Font1, Brushes.Black, X0 - 3 - szf0.Width, bmp.Height - DataHeight - Y0 - szf0.Height / 2 + 1)
        Font1.Dispose()

        Font1 = New Font("ＭＳ Ｐゴシック", 8)
        str = "飛行"
        szf0 = g.MeasureString(str, Font1)
        g.DrawString(str, Font1, Brushes.Black, X0 + BarWidth1 + RightSpace / 2 - szf0.Width / 2, bmp.Height - (Y0 / 2) - szf0.Height / 2 + 3)
        str = "回転"
        szf0 = g.MeasureString(str, Font1)
        g.DrawString(str, Font1, Brushes.Black, X0 + BarWidth1 * 2 + RightSpace + RightSpace / 2 - szf0.Width / 2, bmp.Height - (Y0 / 2) - szf0.Height / 2 + 3)
        str = "すべり"
        szf0 = g.MeasureString(str, Font1)
        g.DrawString(str, Font1, Brushes.Black, X0 + BarWidth1 * 3 + RightSpace * 2 + RightSpace / 2 - szf0.Width / 2, bmp.Height - (Y0 / 2) - szf0.Height / 2 + 3)

        Font1.Dispose()


        Font1 = New Font("ＭＳ Ｐゴシック", 9)
        joutai = CInt(DataHeight * MState1)
        If joutai = 0 Then joutai = 1
        Dim r As Rectangle
        r = New Rectangle(X0 + BarWidth1, bmp.Height - Y0 - joutai, RightSpace, joutai)
        '↓四角形におけるx、y座標はrectangleのx,yと同じ

        g.FillRectangle(New SolidBrush(ToColor(RGB(194, 63, 194))), r)
        str = (MState1 * 100).ToString("##0.0") + "%"
        szf0 = g.MeasureString(str, Font1)
        g.DrawString(str, Font1, Brushes.Black, X0 + BarWidth1 + RightSpace / 2 - szf0.Width / 2, bmp.Height - Y0 - joutai - 2 - szf0.Height)
        joutai = CInt(DataHeight * MState2)
        If joutai = 0 Then joutai = 1
        r = New Rectangle(X0 + BarWidth1 * 2 + RightSpace, bmp.Height - Y0 - joutai, RightSpace, joutai)
        g.FillRectangle(Brushes.Blue, r)
        str = (MState2 * 100).ToString("##0.0") + "%"
        szf0 = g.MeasureString(str, Font1)
        g.DrawString(str, Font1, Brushes.Black, X0 + BarWidth1 * 2 + RightSpace + RightSpace / 2 - szf0.Width / 2, bmp.Height - Y0 - joutai - 2 - szf0.Height)
        joutai = CInt(DataHeight * MState3)
        If joutai = 0 Then joutai = 1
        r = New Rectangle(X0 + BarWidth1 * 3 + RightSpace * 2, bmp.Height - Y0 - joutai, RightSpace, joutai)
        g.FillRectangle(Brushes.Orange, r)
        str = (MState3 * 100).ToString("##0.0") + "%"
        szf0 = g.MeasureString(str, Font1)
        g.DrawString(str, Font1, Brushes.Black, X0 + BarWidth1 * 3 + RightSpace * 2 + RightSpace / 2 - szf0.Width / 2, bmp.Height - Y0 - joutai - 2 - szf0.Height)
        Font1.Dispose()

        ' Repaints the picture box so the new image appears.
        Pict.Refresh()
    End Sub

    ''' <summary>
    ''' For each of the three check points whose line is flagged, runs the point calculation and
    ''' three statistics routines, copies the shared results into this form's per-point fields and
    ''' writes the statistics into that block's rows of columns 3 to 5. Points are handled in order
    ''' 1, 2, 3, and each point's results are copied before the next point's calls, because all
    ''' three read the same globals DataNum, FNs, MotionState and MyDataA.
    ''' </summary>
    Public Sub 統計データ計算表示()
        Dim clsNum As Integer
        If FlagtestLine(tLineNO(1)) = True Then
            clsNum = 1
            ' The point index and its position tXck go in first, then the jump height, linear
            ' velocity and energy statistics follow in this order; the values below are read only
            ' after all four calls.
            result画面照査点計算(clsNum, tXck(1))
            Call 跳躍量データ統計処理(clsNum, 0)
            Call 線速度データ統計処理(clsNum)
            Call エネルギーデータ統計処理(clsNum)
            ' Stored at index clsNum − 1 of the counter arrays, since the next point's calls reuse
            ' the same globals.
            emDataNum(0) = DataNum
            emFNs(0) = FNs
            emFly(0) = MotionState(1)
            emRotate(0) = MotionState(2)
            emSlide(0) = MotionState(3)
            ' Ratios are computed only from 20 data upward, which also keeps a DataNum of 0 out of
            ' the division; below that, the bars show 0. For example, 25 of 40 gives
            ' Math.Round(0.625, 3) = 0.625.
            If DataNum >= 20 Then
                XMState(1, 1) = Math.Round(CDbl(MotionState(1)) / CDbl(DataNum), 3)
                XMState(1, 2) = Math.Round(CDbl(MotionState(2)) / CDbl(DataNum), 3)
                XMState(1, 3) = Math.Round(CDbl(MotionState(3)) / CDbl(DataNum), 3)
            Else
                XMState(1, 1) = 0
                XMState(1, 2) = 0
                XMState(1, 3) = 0
            End If
            With FGrid
                ' MyDataA(k, q, clsNum) goes to row base + k − 1 and column q + 2: k from 1 to 14
                ' fills the block's 14 rows, and q 1, 2, 3 fill jump height, linear velocity and
                ' energy. Block 1's base row is 0.
                .Item(3, 0).Value = MyDataA(1, 1, clsNum)
                .Item(3, 1).Value = MyDataA(2, 1, clsNum)
                .Item(3, 2).Value = MyDataA(3, 1, clsNum)
                .Item(3, 3).Value = MyDataA(4, 1, clsNum)
                .Item(3, 4).Value = MyDataA(5, 1, clsNum)
                .Item(3, 5).Value = MyDataA(6, 1, clsNum)
                .Item(3, 6).Value = MyDataA(7, 1, clsNum)
                .Item(3, 7).Value = MyDataA(8, 1, clsNum)
                .Item(3, 8).Value = MyDataA(9, 1, clsNum)
                .Item(3, 9).Value = MyDataA(10, 1, clsNum)
                .Item(3, 10).Value = MyDataA(11, 1, clsNum)
                .Item(3, 11).Value = MyDataA(12, 1, clsNum)
                .Item(3, 12).Value = MyDataA(13, 1, clsNum)
                .Item(3, 13).Value = MyDataA(14, 1, clsNum)

                .Item(4, 0).Value = MyDataA(1, 2, clsNum)
                .Item(4, 1).Value = MyDataA(2, 2, clsNum)
                .Item(4, 2).Value = MyDataA(3, 2, clsNum)
                .Item(4, 3).Value = MyDataA(4, 2, clsNum)
                .Item(4, 4).Value = MyDataA(5, 2, clsNum)
                .Item(4, 5).Value = MyDataA(6, 2, clsNum)
                .Item(4, 6).Value = MyDataA(7, 2, clsNum)
                .Item(4, 7).Value = MyDataA(8, 2, clsNum)
                .Item(4, 8).Value = MyDataA(9, 2, clsNum)
                .Item(4, 9).Value = MyDataA(10, 2, clsNum)
                .Item(4, 10).Value = MyDataA(11, 2, clsNum)
                .Item(4, 11).Value = MyDataA(12, 2, clsNum)
                .Item(4, 12).Value = MyDataA(13, 2, clsNum)
                .Item(4, 13).Value = MyDataA(14, 2, clsNum)


                .Item(5, 0).Value = MyDataA(1, 3, clsNum)
                .Item(5, 1).Value = MyDataA(2, 3, clsNum)
                .Item(5, 2).Value = MyDataA(3, 3, clsNum)
                .Item(5, 3).Value = MyDataA(4, 3, clsNum)
                .Item(5, 4).Value = MyDataA(5, 3, clsNum)
                .Item(5, 5).Value = MyDataA(6, 3, clsNum)
                .Item(5, 6).Value = MyDataA(7, 3, clsNum)
                .Item(5, 7).Value = MyDataA(8, 3, clsNum)
                .Item(5, 8).Value = MyDataA(9, 3, clsNum)
                .Item(5, 9).Value = MyDataA(10, 3, clsNum)
                .Item(5, 10).Value = MyDataA(11, 3, clsNum)
                .Item(5, 11).Value = MyDataA(12, 3, clsNum)
                .Item(5, 12).Value = MyDataA(13, 3, clsNum)
                .Item(5, 13).Value = MyDataA(14, 3, clsNum)
                .Item(6, 13).Value = "　計　　　" + DataNum.ToString + " 回"
            End With
        End If
        ' Point 2 fills rows 15-28 and counter index 1; point 3 fills rows 30-43 and index 2.
        If FlagtestLine(tLineNO(2)) = True Then
            clsNum = 2
            result画面照査点計算(clsNum, tXck(2))

            Call 跳躍量データ統計処理(clsNum, 0)
            Call 線速度データ統計処理(clsNum)
            Call エネルギーデータ統計処理(clsNum)
            emDataNum(1) = DataNum
            emFNs(1) = FNs
            emFly(1) = MotionState(1)
            emRotate(1) = MotionState(2)
            emSlide(1) = MotionState(3)
            If DataNum >= 20 Then
                XMState(2, 1) = Math.Round(CDbl(MotionState(1)) / CDbl(DataNum), 3)
                XMState(2, 2) = Math.Round(CDbl(MotionState(2)) / CDbl(DataNum), 3)
                XMState(2, 3) = Math.Round(CDbl(MotionState(3)) / CDbl(DataNum), 3)
            Else
                XMState(2, 1) = 0
                XMState(2, 2) = 0
                XMState(2, 3) = 0
            End If

            With FGrid
                .Item(3, 15).Value = MyDataA(1, 1, clsNum)
                .Item(3, 16).Value = MyDataA(2, 1, clsNum)
                .Item(3, 17).Value = MyDataA(3, 1, clsNum)
                .Item(3, 18).Value = MyDataA(4, 1, clsNum)
                .Item(3, 19).Value = MyDataA(5, 1, clsNum)
                .Item(3, 20).Value = MyDataA(6, 1, clsNum)
                .Item(3, 21).Value = MyDataA(7, 1, clsNum)
                .Item(3, 22).Value = MyDataA(8, 1, clsNum)
                .Item(3, 23).Value = MyDataA(9, 1, clsNum)
                .Item(3, 24).Value = MyDataA(10, 1, clsNum)
                .Item(3, 25).Value = MyDataA(11, 1, clsNum)
                .Item(3, 26).Value = MyDataA(12, 1, clsNum)
                .Item(3, 27).Value = MyDataA(13, 1, clsNum)
                .Item(3, 28).Value = MyDataA(14, 1, clsNum)

                .Item(4, 15).Value = MyDataA(1, 2, clsNum)
                .Item(4, 16).Value = MyDataA(2, 2, clsNum)
                .Item(4, 17).Value = MyDataA(3, 2, clsNum)
                .Item(4, 18).Value = MyDataA(4, 2, clsNum)
                .Item(4, 19).Value = MyDataA(5, 2, clsNum)
                .Item(4, 20).Value = MyDataA(6, 2, clsNum)
                .Item(4, 21).Value = MyDataA(7, 2, clsNum)
                .Item(4, 22).Value = MyDataA(8, 2, clsNum)
                .Item(4, 23).Value = MyDataA(9, 2, clsNum)
                .Item(4, 24).Value = MyDataA(10, 2, clsNum)
                .Item(4, 25).Value = MyDataA(11, 2, clsNum)
                .Item(4, 26).Value = MyDataA(12, 2, clsNum)
                .Item(4, 27).Value = MyDataA(13, 2, clsNum)
                .Item(4, 28).Value = MyDataA(14, 2, clsNum)

                .Item(5, 15).Value = MyDataA(1, 3, clsNum)
                .Item(5, 16).Value = MyDataA(2, 3, clsNum)
                .Item(5, 17).Value = MyDataA(3, 3, clsNum)
                .Item(5, 18).Value = MyDataA(4, 3, clsNum)
                .Item(5, 19).Value = MyDataA(5, 3, clsNum)
                .Item(5, 20).Value = MyDataA(6, 3, clsNum)
                .Item(5, 21).Value = MyDataA(7, 3, clsNum)
                .Item(5, 22).Value = MyDataA(8, 3, clsNum)
                .Item(5, 23).Value = MyDataA(9, 3, clsNum)
                .Item(5, 24).Value = MyDataA(10, 3, clsNum)
                .Item(5, 25).Value = MyDataA(11, 3, clsNum)
                .Item(5, 26).Value = MyDataA(12, 3, clsNum)
                .Item(5, 27).Value = MyDataA(13, 3, clsNum)
                .Item(5, 28).Value = MyDataA(14, 3, clsNum)
                .Item(6, 28).Value = "　計　　　" + DataNum.ToString + " 回"
            End With
        End If
        If FlagtestLine(tLineNO(3)) = True Then
            clsNum = 3
            result画面照査点計算(clsNum, tXck(3))

            Call 跳躍量データ統計処理(clsNum, 0)
            Call 線速度データ統計処理(clsNum)
            Call エネルギーデータ統計処理(clsNum)
            emDataNum(2) = DataNum
            emFNs(2) = FNs
            emFly(2) = MotionState(1)
            emRotate(2) = MotionState(2)
            emSlide(2) = MotionState(3)
            If DataNum >= 20 Then
                XMState(3, 1) = Math.Round(CDbl(MotionState(1)) / CDbl(DataNum), 3)
                XMState(3, 2) = Math.Round(CDbl(MotionState(2)) / CDbl(DataNum), 3)
                XMState(3, 3) = Math.Round(CDbl(MotionState(3)) / CDbl(DataNum), 3)
            Else
                XMState(3, 1) = 0
                XMState(3, 2) = 0
                XMState(3, 3) = 0
            End If

            With FGrid
                .Item(3, 30).Value = MyDataA(1, 1, clsNum)
                .Item(3, 31).Value = MyDataA(2, 1, clsNum)
                .Item(3, 32).Value = MyDataA(3, 1, clsNum)
                .Item(3, 33).Value = MyDataA(4, 1, clsNum)
                .Item(3, 34).Value = MyDataA(5, 1, clsNum)
                .Item(3, 35).Value = MyDataA(6, 1, clsNum)
                .Item(3, 36).Value = MyDataA(7, 1, clsNum)
                .Item(3, 37).Value = MyDataA(8, 1, clsNum)
                .Item(3, 38).Value = MyDataA(9, 1, clsNum)
                .Item(3, 39).Value = MyDataA(10, 1, clsNum)
                .Item(3, 40).Value = MyDataA(11, 1, clsNum)
                .Item(3, 41).Value = MyDataA(12, 1, clsNum)
                .Item(3, 42).Value = MyDataA(13, 1, clsNum)
                .Item(3, 43).Value = MyDataA(14, 1, clsNum)

                .Item(4, 30).Value = MyDataA(1, 2, clsNum)
                .Item(4, 31).Value = MyDataA(2, 2, clsNum)
                .Item(4, 32).Value = MyDataA(3, 2, clsNum)
                .Item(4, 33).Value = MyDataA(4, 2, clsNum)
                .Item(4, 34).Value = MyDataA(5, 2, clsNum)
                .Item(4, 35).Value = MyDataA(6, 2, clsNum)
                .Item(4, 36).Value = MyDataA(7, 2, clsNum)
                .Item(4, 37).Value = MyDataA(8, 2, clsNum)
                .Item(4, 38).Value = MyDataA(9, 2, clsNum)
                .Item(4, 39).Value = MyDataA(10, 2, clsNum)
                .Item(4, 40).Value = MyDataA(11, 2, clsNum)
                .Item(4, 41).Value = MyDataA(12, 2, clsNum)
                .Item(4, 42).Value = MyDataA(13, 2, clsNum)
                .Item(4, 43).Value = MyDataA(14, 2, clsNum)

                .Item(5, 30).Value = MyDataA(1, 3, clsNum)
                .Item(5, 31).Value = MyDataA(2, 3, clsNum)
                .Item(5, 32).Value = MyDataA(3, 3, clsNum)
                .Item(5, 33).Value = MyDataA(4, 3, clsNum)
                .Item(5, 34).Value = MyDataA(5, 3, clsNum)
                .Item(5, 35).Value = MyDataA(6, 3, clsNum)
                .Item(5, 36).Value = MyDataA(7, 3, clsNum)
                .Item(5, 37).Value = MyDataA(8, 3, clsNum)
                .Item(5, 38).Value = MyDataA(9, 3, clsNum)
                .Item(5, 39).Value = MyDataA(10, 3, clsNum)
                .Item(5, 40).Value = MyDataA(11, 3, clsNum)
                .Item(5, 41).Value = MyDataA(12, 3, clsNum)
                .Item(5, 42).Value = MyDataA(13, 3, clsNum)
                .Item(5, 43).Value = MyDataA(14, 3, clsNum)
                .Item(6, 43).Value = "　計　　　" + DataNum.ToString + " 回"
            End With
        End If
        ' Repaints the grid so the owner-drawn spans pick up the new counters and ratios.
        FGrid.Refresh()
    End Sub

    ''' <summary>
    ''' Opens slopeproperty modally, so this handler returns only after that dialog closes.
    ''' </summary>
    Private Sub 斜面特性グラフ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 斜面特性グラフ.Click
        slopeproperty.ShowDialog()
    End Sub

    ''' <summary>
    ''' Tells the preview which screen is printing, then opens it modally over this form, so the
    ''' caller value is changed again only after the preview closes.
    ''' </summary>
    Private Sub 結果一覧表印刷_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 結果一覧表印刷.Click
        m_EnumPreviewCaller = EnumPreviewCaller.MM_Result
        frmPreview.ShowDialog(Me)
        ' The main window's 印刷 does not set the caller, so it is put back for the full report.
        m_EnumPreviewCaller = EnumPreviewCaller.MM_frmMain
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
    End Sub

    ''' <summary>
    ''' Scrolling right moves BackPanel left by the same number of pixels from its baseline;
    ''' baseline 0 and Value 105 give Left −105. Hmove3 keeps the value so Result_Resize can restore
    ''' it.
    ''' </summary>
    Private Sub HScroll2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HScroll2.ValueChanged
        BackPanel.Left = BackPanelLeft - 1 * HScroll2.Value
        Hmove3 = HScroll2.Value
    End Sub

    ''' <summary>
    ''' Vertical scrolling moves BackPanel up the same way, and Vmove3 keeps the value for
    ''' Result_Resize.
    ''' </summary>
    Private Sub VScroll3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScroll3.ValueChanged
        BackPanel.Top = BackPanelTop - 1 * VScroll3.Value
        Vmove3 = VScroll3.Value
    End Sub

End Class
