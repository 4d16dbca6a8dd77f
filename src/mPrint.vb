' Draws the multi-page rockfall simulation report on a printer page or a preview page, using
' native GDI calls on a device context taken from each page's Graphics. For each PrintDocument
' page event, PrintPage sets the shared handle m_pHDC and the point-to-pixel factor, then runs
' PrintPreview for the full report or ResultPreview for the one-page summary. PrintPreview starts
' again from page 1 on every call. It passes over pages already marked in m_FlagPrintDone, draws
' the first unfinished page that DoesPrint selects, and leaves marking and HasMorePages to
' Page_Change. Layout is given as row numbers times rowpitch and column values in points. Each
' drawing helper offsets these by the margins, converted from millimetres, and scales them to
' device pixels. ResetPrintVar has to run before each new job so the page flags and the per-table
' page counters start empty.
Option Strict Off
Option Explicit On

Imports System.Text

Module mPrint
    '多ページ計算書フレームワークソース

#Region " 構造体・Enum・定数 "

    ''' <summary>
    ''' Tells PrintPage which form opened the preview. Printing from a preview opened by MM_frmMain
    ''' produces the full report; printing with any other caller gives the one-page summary from
    ''' ResultPreview.
    ''' </summary>
    Enum EnumPreviewCaller
        MM_frmMain = 0
        MM_Result = 1
    End Enum

    ''' <summary>
    ''' Margins and printable size in millimetres, as GetPrtMargin derives them from the printer's
    ''' device caps. Right and Bottom are what remains of the physical sheet after the physical
    ''' offset and the printable size are taken away.
    ''' </summary>
    Private Structure PrintMargin
        Dim Top As Integer
        Dim Left As Integer
        Dim Right As Integer
        Dim Bottom As Integer
        Dim PaperWidth As Integer
        Dim PaperHeight As Integer
    End Structure

    '=============================================================================
    '計算書関連定数定義部 (単位はmm)
    '=============================================================================

    Public Const A4Tate As Short = 297   'Ａ４縦サイズ
    ''' <summary>
    ''' Tate is the long side and Yoko the short side of each sheet, in millimetres. That is why
    ''' m_PaperWidth defaults to A4Yoko (210) and m_PaperHeight to A4Tate (297).
    ''' </summary>
    Public Const A4Yoko As Short = 210   'Ａ４横サイズ
    Public Const A3Tate As Short = 420   'Ａ３縦サイズ
    Public Const A3Yoko As Short = 297   'Ａ３横サイズ
    Public Const B5Yoko As Short = 183   'Ｂ５横サイズ
    Public Const B5Tate As Short = 257   'Ｂ５縦サイズ
    ''' <summary>
    ''' Last row a paginated table may use on a page. DrawPage2 and 印刷用照査点計算 break to a new page
    ''' once the next row would be beyond 48, and draw the closing rule at row 49.
    ''' </summary>
    Private Const GyosuMax As Integer = 48

    ' 定数宣言
    Private Const DB As Double = 0.1      ' 1ドット

    ' 変数宣言
    Public rowpitch As Single = 14.2! 'mm
    ''' <summary>
    ''' Column unit: layout code multiplies column numbers by colpitch and passes the result to the
    ''' helpers, which add it to the left margin converted to points. rowpitch is used the same way
    ''' for rows, so row 2 lies 2 × 14.2 = 28.4 points below the top margin. 102 columns come to
    ''' about 503.9 points, inside the default printable width.
    ''' </summary>
    Public colpitch As Single = 4.94! 'mm
    Public colpoint As Single = 5.62857! 'mm
    Public rowpoint As Single = 0.91! 'mm
    ''' <summary>
    ''' Printable width in points, set at the start of PrintPreview from paper width minus both
    ''' margins. With the defaults (210 − 20 − 10 mm) it is 180 / 25.4 × 72 ≈ 510.2. DrawStringLeft
    ''' uses it as the right end of its text box, DrawPage1 as the width it centres across, and
    ''' 印刷用DrawSimulation to size the trajectory plot.
    ''' </summary>
    Private ColMaxPoint As Double
#End Region

    ''' <summary>
    ''' Row counters shared by the paginated tables in DrawPage2, 照査点データ一覧表示 and 印刷用照査点計算.
    ''' startGyosu is the table's top row on the current page and Gyosu counts rows from it.
    ''' tmpGyosu = startGyosu + Gyosu + 1 is the row for the next entry, for example 31 + 1 + 1 = 33
    ''' for the first shape row.
    ''' </summary>
    Public startGyosu As Integer
    Public Gyosu As Integer
    Public tmpGyosu As Integer
    ''' <summary>
    ''' Margins in millimetres. PageSetting turns them into the printer's hundredths of an inch, and
    ''' PrintPage copies them into m_sTop to m_sBottom for the drawing helpers at the start of every
    ''' page.
    ''' </summary>
    Public m_MargineTop As Integer = 15
    Public m_MargineLeft As Integer = 20
    Public m_MargineRight As Integer = 10
    Public m_MargineBottom As Integer = 10
    ''' <summary>
    ''' Sheet size in millimetres, read by DrawMargine and 印刷用DrawSimulation. PageSetting asks the
    ''' printer for portrait A4 without reading these values.
    ''' </summary>
    Public m_PaperWidth As Integer = A4Yoko
    Public m_PaperHeight As Integer = A4Tate
    Public m_PaperLandscape As Boolean
    ''' <summary>
    ''' Starts as the printer name that a freshly created PrinterSettings reports, which is the
    ''' system default printer.
    ''' </summary>
    Public m_PrinterName As String = New System.Drawing.Printing.PrinterSettings().PrinterName
    ''' <summary>
    ''' Row cursor for sections laid out relative to a moving row. PrintPreview sets it before
    ''' 照査点分析データ表示, and both forms of 基本統計量表示 set or advance it as they draw.
    ''' </summary>
    Public sGyo As Single          ' 矩形行番号
    ''' <summary>
    ''' Native device-context handle of the page being drawn. It is valid only between GetHdc and
    ''' ReleaseHdc inside PrintPage. Every drawing helper in this module draws through it, so none
    ''' of them may be called outside a PrintPage call.
    ''' </summary>
    Private m_pHDC As Integer
    ''' <summary>
    ''' Device pixels per typographic point, set per page from DpiY / 72. At 600 dpi it is about
    ''' 8.333, so an 11-point font becomes a CreateFont height of about 92 pixels.
    ''' </summary>
    Private CPrintPointToPixel As Single

#Region " プロパティ "
    ''' <summary>
    ''' Per-page copies of the margins in millimetres. Every drawing helper turns them into a point
    ''' offset with / 25.4 × 72 before adding row and column positions.
    ''' </summary>
    Private m_sTop As Single
    Private m_sLeft As Single
    Private m_sRight As Single
    Private m_sBottom As Single
    ''' <summary>
    ''' Indexed by page number from 1; an entry is True once that page has been emitted or skipped.
    ''' Every marking step also grows the array by one and sets the new last entry False, so looking
    ''' at the following page never runs past the end.
    ''' </summary>
    Public m_FlagPrintDone() As Boolean  '印刷判定フラグ
    ''' <summary>
    ''' Optional page selection, indexed like m_FlagPrintDone. DoesPrint treats every page past its
    ''' upper bound as selected, so leaving it Nothing, as ResetPrintVar does, prints every page.
    ''' </summary>
    Public m_FlagPrint() As Boolean  '印刷判定フラグ
    ''' <summary>
    ''' Page number the PrintPreview walk has reached. It is reset to 1 at the start of every
    ''' PrintPage call and moves forward as each section passes its pages.
    ''' </summary>
    Public m_ArrayIndex As Integer '印刷判定フラグ、管理インデックス
    ''' <summary>
    ''' When set, DoesPrint answers False for every page. A whole walk then draws nothing, marks
    ''' every page done and finishes with m_TotalPageNum holding the page count.
    ''' </summary>
    Public m_FlagTestPrint As Boolean  '印刷体裁テスト状フラグ
    ''' <summary>
    ''' Index of the last page of the most recently finished check-point table. 印刷用照査点計算 compares it
    ''' with m_ArrayIndex to jump over tables already emitted instead of recomputing their rows.
    ''' </summary>
    Private emTrialCalcExcludeIndex As Integer
    ''' <summary>
    ''' Pages emitted so far by the check-point table for sorted position 1, 2 or 3. 印刷用照査点計算 uses
    ''' the count to jump over a finished table in one step.
    ''' </summary>
    Private emCnt1 As Integer
    Private emCnt2 As Integer
    Private emCnt3 As Integer
    Public m_FlagIncludeSimulation As Boolean
#End Region

    ''' <summary>
    ''' Current output mode. MM_Print draws into an offscreen bitmap and drives the progress bar.
    ''' MM_Preview shows the margin frame and the preview page counter. The mode also decides, in
    ''' PrintPage, whether the full report or the summary is drawn.
    ''' </summary>
    Public m_OutPutSelect As OutPutSelect
    ''' <summary>
    ''' Read by PrintPage only in print mode, to choose between the full report and the one-page
    ''' summary.
    ''' </summary>
    Public m_EnumPreviewCaller As EnumPreviewCaller

#Region " ページ出力設定 "

    ''' <summary>
    ''' Prepares a new job: page 1 starts not done, the table-skip index and page counters are
    ''' cleared, and the page selection is removed so DoesPrint prints everything. Without this
    ''' call, the previous job's done flags would remain and the walk would pass over those pages
    ''' without drawing them.
    ''' </summary>
    Public Sub ResetPrintVar()
        ReDim m_FlagPrintDone(1)
        m_FlagPrintDone(0) = False
        m_FlagPrintDone(1) = False
        emTrialCalcExcludeIndex = -1
        emCnt1 = 0
        emCnt2 = 0
        emCnt3 = 0
        m_ArrayIndex = 1
        m_FlagPrint = Nothing
    End Sub

    ''' <summary>
    ''' Applies the margins and portrait A4 paper to the document's default page settings before a
    ''' job. In print mode it also opens the progress bar. Its maximum is m_TotalPageNum, so the
    ''' page count must already be known, as left by a preview or by a walk with m_FlagTestPrint.
    ''' </summary>
    Public Sub PageSetting(ByVal PD As System.Drawing.Printing.PrintDocument)

        Dim ps As System.Drawing.Printing.PageSettings
        Dim pk As System.Drawing.Printing.PaperKind
        Dim pzPaperSize As System.Drawing.Printing.PaperSize
        Dim lngTop As Integer
        Dim lngLeft As Integer
        Dim lngRight As Integer
        Dim lngBottom As Integer
        Dim lngDifferenceX As Integer
        Dim lngDifferenceY As Integer

        'プリンタタイプごとに初期印刷位置が違うのを補正
        lngDifferenceX = 0.254F * PD.DefaultPageSettings.HardMarginX
        lngDifferenceY = 0.254F * PD.DefaultPageSettings.HardMarginY

        '1/100インチ単位へ変換
        lngLeft = Int((m_MargineLeft - lngDifferenceX) * 100 / 25.4)
        lngRight = Int((m_MargineRight + lngDifferenceX) * 100 / 25.4) '補正を逆にする
        lngTop = Int((m_MargineTop - lngDifferenceY) * 100 / 25.4)
        lngBottom = Int((m_MargineBottom + lngDifferenceY) * 100 / 25.4) '補正を逆にする

        ps = PD.DefaultPageSettings
        pk = System.Drawing.Printing.PaperKind.A4
        ' Uses the printer's own A4 PaperSize entry when the printer offers one; otherwise the
        ' paper size already set is kept.
        pzPaperSize = SetPaperSize(PD, pk)
        If Not pzPaperSize Is Nothing Then
            ps.PaperSize = pzPaperSize
        End If
        ps.Landscape = False
        ' The Margins constructor takes left, right, top and bottom in that order, all in
        ' hundredths of an inch.
        ps.Margins = New System.Drawing.Printing.Margins(lngLeft, lngRight, lngTop, lngBottom)
        ps = Nothing

        ' Only real printing shows the progress bar. It is owned by the preview when the preview
        ' is open, otherwise by the main form, so it stays in front of the window the user is
        ' looking at.
        If m_OutPutSelect = OutPutSelect.MM_Print Then
            'プログレスバー
            If IsFormShown("frmPreview") Then
                frmProgressBar.Show(frmPreview)
            Else
                frmProgressBar.Show(frmMain)
            End If

            ' The bar counts pages; Page_Change sets its value and label to the number of each
            ' page as that page is finished.
            frmProgressBar.ProgressBar1.Maximum = m_TotalPageNum
            frmProgressBar.ProgressBar1.Minimum = 0
            frmProgressBar.ProgressBar1.Value = 0
            frmProgressBar.lblPage.Text = "1"
        End If

    End Sub

    '【用いる用紙(カセット)サイズの設定】

    Private Function SetPaperSize(ByVal PD As System.Drawing.Printing.PrintDocument, ByVal pPaperSz As System.Drawing.Printing.PaperKind) As System.Drawing.Printing.PaperSize

        Dim PS As System.Drawing.Printing.PaperSize

        ' Returns the first entry in the printer's paper list whose Kind matches, or Nothing when
        ' the printer lists no such size. PageSetting then keeps the size it already had.
        For Each PS In PD.PrinterSettings.PaperSizes
            If PS.Kind = pPaperSz Then
                Return PS
            End If
        Next PS

        Return Nothing

    End Function

    ''' <summary>
    ''' Measures the printer's unprintable border in millimetres from device caps. Pixels per
    ''' millimetre is resolution divided by printable size; the physical offsets divided by it give
    ''' Left and Top; the physical sheet in millimetres minus offset and printable size gives Right
    ''' and Bottom. For example, 4800 pixels over 203 mm is about 23.6 per mm, so a 100-pixel offset
    ''' is 4 mm. A 4960-pixel sheet is 210 mm, leaving 210 − 4 − 203 = 3 mm on the right.
    ''' </summary>
    Private Function GetPrtMargin(ByVal pe As System.Drawing.Printing.PrintPageEventArgs) As PrintMargin

        Dim lngHDC As IntPtr = W32.GetHdc(pe.Graphics)
        Dim PaperHeight As Integer
        Dim VertRes As Integer
        Dim udPG As PrintMargin
        Dim MTheight As Integer
        Dim MTweight As Integer
        Dim PhysicalHeight As Integer
        Dim PhysicalWidth As Integer
        Dim XPixelPerMT As Single
        Dim YPixelPerMT As Single

        Dim PaperWidth As Integer = GetDeviceCaps(CInt(lngHDC), 4)  'HORZSIZE
        Dim HorzRes As Integer = GetDeviceCaps(CInt(lngHDC), 8)     'HORZRES
        PaperHeight = GetDeviceCaps(CInt(lngHDC), 6)                'VERTSIZE
        VertRes = GetDeviceCaps(CInt(lngHDC), 10)                   'VERTRES
        XPixelPerMT = HorzRes / PaperWidth '1mm当りのPixel(横)
        YPixelPerMT = VertRes / PaperHeight '1mm当りのPixel(縦)
        udPG.Left = GetDeviceCaps(CInt(lngHDC), 112)                'PHYSICALOFFSETX
        udPG.Top = GetDeviceCaps(CInt(lngHDC), 113)                 'PHYSICALOFFSETY
        udPG.Left = CInt(udPG.Left / XPixelPerMT)
        udPG.Top = CInt(udPG.Top / YPixelPerMT)
        PhysicalWidth = GetDeviceCaps(CInt(lngHDC), 110)            'PHYSICALWIDTH
        PhysicalHeight = GetDeviceCaps(CInt(lngHDC), 111)           'PHYSICALHEIGHT
        MTweight = CInt(PhysicalWidth / XPixelPerMT)
        udPG.PaperWidth = PaperWidth
        udPG.PaperHeight = PaperHeight
        MTheight = CInt(PhysicalHeight / YPixelPerMT)
        udPG.Right = MTweight - udPG.Left - PaperWidth
        udPG.Bottom = MTheight - udPG.Top - PaperHeight
        W32.ReleaseHdc(lngHDC)

        Return udPG

    End Function

#End Region

#Region " 印刷ルーチン "

    '【印刷】
    ' プリンタにハードコピー.
    '呼び出し
    '           1)PrintPreview()       'プレビュー
    '                   ↓
    '           ２）PageSetting()      'ページの設定
    '                   ↓
    '           ３）PrintPage()        '印刷実行 PD.Print()
    '                   ↓
    '           ４）PrintEnd()         '印刷終了
    Public Sub PrintPage(ByVal PD As System.Drawing.Printing.PrintDocument, _
                        ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        ' Draws one page per page event: it sets up the drawing surface and device context, runs
        ' the report walk (which sets e.HasMorePages) and releases everything. hDC starts as the
        ' page's own Graphics. In print mode it is replaced by the bitmap's Graphics, so
        ' e.Graphics receives only the finished image.
        Dim hDC As Graphics
        hDC = e.Graphics
        ' Mono's printer Graphics (libgdiplus on cairo) misplaces and misscales text in pixel units,
        ' so a printed page is drawn on a bitmap at the printer's resolution, then printed whole.
        Dim pageImage As Bitmap = Nothing
        If m_OutPutSelect = OutPutSelect.MM_Print Then
            ' PageBounds is in hundredths of an inch, so width × DpiX / 100 gives pixels: an
            ' 827-hundredth A4 width at 600 dpi makes a 4962-pixel bitmap. Giving the bitmap the
            ' printer's resolution makes its Graphics report the same DPI that CPrintPointToPixel
            ' is computed from below.
            pageImage = New Bitmap(CInt(e.PageBounds.Width * hDC.DpiX / 100), CInt(e.PageBounds.Height * hDC.DpiY / 100))
            pageImage.SetResolution(hDC.DpiX, hDC.DpiY)
            hDC = Graphics.FromImage(pageImage)
            hDC.Clear(Color.White)
        End If

        ' Lets waiting window messages run between pages, so the progress bar and the preview can
        ' repaint during a long job.
        System.Windows.Forms.Application.DoEvents()

        ' Only the tool bar: Mono's PrintPreviewControl, repainted while it is still making its
        ' pages, starts making them again inside this page.
        If m_OutPutSelect = OutPutSelect.MM_Preview Then
            frmPreview.ToolStrip1.Refresh()
        End If

        ' An exception anywhere in the drawing is reported in a message box, and the handler
        ' releases the device context if one is still held.
        Try
            '印字座標系をピクセルに変更
            hDC.PageUnit = System.Drawing.GraphicsUnit.Pixel
            'プリンタDCの取得
            CPrintPointToPixel = hDC.DpiY / 72.0F
            ' CPrintPointToPixel, just set from DpiY alone, scales horizontal positions as well as
            ' vertical ones. The native handle taken here stays held while the whole page is
            ' drawn.
            m_pHDC = W32.GetHdc(hDC)

            ' Margins are copied again on every page, so a change to m_Margine* between pages
            ' affects the next page drawn.
            m_sLeft = m_MargineLeft
            m_sTop = m_MargineTop
            m_sRight = m_MargineRight
            m_sBottom = m_MargineBottom

            ' Every page starts the walk again from page 1. PrintPreview uses the m_FlagPrintDone
            ' entries to pass over finished pages until it reaches the first one not yet done.
            m_ArrayIndex = 1

            ' Preview and print produce the full report; any other mode, and printing from the
            ' preview that Result opened, gives the one-page summary.
            If m_OutPutSelect = OutPutSelect.MM_Preview Or (m_OutPutSelect = OutPutSelect.MM_Print And m_EnumPreviewCaller = EnumPreviewCaller.MM_frmMain) Then
                PrintPreview(e)
            Else
                ResultPreview(e)
            End If

            ' Released before the bitmap Graphics is disposed and the image is copied out. Zeroing
            ' m_pHDC tells the error handler that nothing is left to release.
            W32.ReleaseHdc(m_pHDC)

            m_pHDC = 0

            If Not pageImage Is Nothing Then
                ' Scales the finished bitmap onto the printer page. The bitmap was sized from
                ' PageBounds, so its pixels map onto the page one to one.
                e.Graphics.DrawImage(pageImage, e.PageBounds)
                hDC.Dispose()
                pageImage.Dispose()
            End If

        Catch ex As Exception

            frmMain.Cursor = Cursors.Default

            MessageBox.Show(ex.Message, "Evlatia", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            ' Releases the context only when GetHdc had succeeded, which a nonzero m_pHDC shows.
            If Not hDC Is Nothing Then
                If Not m_pHDC = 0 Then
                    W32.ReleaseHdc(m_pHDC)
                    m_pHDC = 0
                End If
            End If

        End Try

    End Sub

    '印刷終了
    Public Sub PrintEnd(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        ' Resets the preview's page counter to page 1 of the current total and ends the job.
        frmPreview.txtPageNum.Text = "1/" & m_TotalPageNum.ToString
        e.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Finishes the page just drawn. It updates the progress bar and marks the page done, adding a
    ''' False entry for the following page. It then stamps the trial watermark and, outside print
    ''' mode, the margin frame. Finally it decides HasMorePages.
    ''' </summary>
    Public Sub Page_Change(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        If m_OutPutSelect = OutPutSelect.MM_Print Then
            If IsFormShown("frmPreview") Then
                ' In print mode an open preview is repainted once, when the first page is
                ' finished.
                If m_ArrayIndex = 1 Then
                    frmPreview.Refresh()
                End If
            End If
            'プログレスバー
            frmProgressBar.ProgressBar1.Value = m_ArrayIndex
            frmProgressBar.lblPage.Text = m_ArrayIndex.ToString
        End If

        ' After this step the entry for m_ArrayIndex + 1 always exists. The next walk needs it
        ' when it reaches the following page.
        m_FlagPrintDone(m_ArrayIndex) = True
        ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
        m_FlagPrintDone(m_ArrayIndex + 1) = False
        体験版印字()
        DrawMargine(e)

        ' When m_FlagPrint has an entry for the following page, that entry decides whether the job
        ' goes on. If the following page is listed but not selected, the progress bar closes and
        ' the job ends here. Without such an entry the job continues, and the final page of
        ' PrintPreview clears HasMorePages.
        If Not (GetUbound(m_FlagPrint, 0) < m_ArrayIndex + 1) Then
            If m_FlagPrint(m_ArrayIndex + 1) Then
                If Not e Is Nothing Then
                    e.HasMorePages = True
                End If
            Else
                If IsFormShown("frmProgressBar") Then
                    frmProgressBar.Close()
                End If
                e.HasMorePages = False
            End If
        Else
            If Not e Is Nothing Then
                e.HasMorePages = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Decides whether the page at m_ArrayIndex is drawn. The answer is never during a test-print
    ''' walk, always when GetUbound reports m_FlagPrint ending before this page, and otherwise the
    ''' page's selection flag. Callers that get False mark the page done without drawing it, which
    ''' still counts it as a page.
    ''' </summary>
    Private Function DoesPrint() As Boolean

        '印刷体裁テスト中かどうかの判定
        If m_FlagTestPrint Then
            Return False 'テスト中
        End If

        If GetUbound(m_FlagPrint, 0) < m_ArrayIndex Then
            Return True
        End If

        'フラグに応じた印刷対象の判定
        If m_FlagPrint(m_ArrayIndex) Then
            Return True 'print
        End If

        Return False

    End Function

    ''' <summary>
    ''' Draws the single summary page, the §8-1 results table, and ends the job, forcing the page
    ''' counter to 1/1. The table reads tLineNO and tXck, the sorted check-point arrays that
    ''' PrintPreview fills in this module.
    ''' </summary>
    Public Sub ResultPreview(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        '基本統計量計算書
        基本統計量表示()

        m_TotalPageNum = 1
        frmPreview.txtPageNum.Text = "1/" & m_TotalPageNum.ToString

        DrawMargine(e)
        If IsFormShown("frmProgressBar") Then
            frmProgressBar.Close()
        End If
        e.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Outside print mode, outlines the printable area with a red dotted pen. Each margin goes from
    ''' millimetres to points (/ 25.4 × 72) and then to pixels, so at 96 dpi a 20 mm left margin is
    ''' 56.7 points × 1.333 ≈ 76 pixels. The right and bottom edges are the sheet size minus those
    ''' margins; utpPaperLeft holds the right edge's x.
    ''' </summary>
    Private Sub DrawMargine(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        If m_OutPutSelect = OutPutSelect.MM_Print Then
            Exit Sub
        End If
        'マージンの表示
        Dim utpMarginBottom As Single
        Dim utpPaperHeight As Single
        Dim OldPen As Integer
        Dim pen1 As Integer = SetPenStyle(cPenStyle.mm_PS_DOT, 1, RGB(255, 0, 0))
        ' The old pen is put back and the dotted pen deleted at the end, so the pen selected in
        ' the context is the same afterwards.
        OldPen = SelectObject(m_pHDC, pen1)

        Dim udtPaper As Point
        Dim utpMarginRight As Single
        Dim utpPaperWidth As Single = m_PaperWidth / 25.4 * 72 * CPrintPointToPixel
        utpPaperHeight = m_PaperHeight / 25.4 * 72 * CPrintPointToPixel
        utpMarginRight = m_MargineRight / 25.4 * 72 * CPrintPointToPixel
        utpMarginBottom = m_MargineBottom / 25.4 * 72 * CPrintPointToPixel

        Dim utpMarginLeft As Single = m_MargineLeft / 25.4 * 72 * CPrintPointToPixel
        Dim utpPaperLeft As Single
        Dim utpMarginTop As Single = m_MargineTop / 25.4 * 72 * CPrintPointToPixel
        utpPaperLeft = utpPaperWidth - utpMarginRight
        Dim utpPaperBottom As Single = utpPaperHeight - utpMarginBottom

        ' Traces the four sides clockwise from the top-left corner and back to it.
        MoveToEx(m_pHDC, CInt(utpMarginLeft), CInt(utpMarginTop), udtPaper)
        LineTo(m_pHDC, CInt(utpPaperLeft), CInt(utpMarginTop))
        LineTo(m_pHDC, CInt(utpPaperLeft), CInt(utpPaperBottom))
        LineTo(m_pHDC, CInt(utpMarginLeft), CInt(utpPaperBottom))
        LineTo(m_pHDC, CInt(utpMarginLeft), CInt(utpMarginTop))

        SelectObject(m_pHDC, OldPen)
        DeleteObject(pen1)

    End Sub


#Region " 印刷･プレビュー用ルーチン "

    ''' <summary>
    ''' Lays out the full report as a fixed sequence of sections, each owning one or more page
    ''' numbers. On every call the walk starts at page 1. A section whose page is already done only
    ''' advances m_ArrayIndex; a page that DoesPrint rejects is marked done and passed over. The
    ''' first remaining page is drawn, handed to Page_Change, and the call returns. The trajectory
    ''' figure is the last page and is drawn directly; after it the page total is recorded and
    ''' HasMorePages is cleared.
    ''' </summary>
    Public Sub PrintPreview(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        'Printerの場合印刷とプレビューは以下の順番で呼ばれる
        '0)ResetPrintVar()'モジュール変数の初期化
        '1)PrintPage(PD, e)
        '2)PrintPreview(e)

        Dim DM As Integer
        Dim j As Integer

        ColMaxPoint = (m_PaperWidth - m_sLeft - m_sRight) / 25.4 * 72

#Region "表紙"
        ' Cover, page 1. The same pattern repeats for every section. A page that is not done and
        ' selected is drawn, handed to Page_Change, and the call returns. One that is not done but
        ' rejected is marked done, the flags are extended, and the walk moves on. One that is
        ' already done is simply stepped over.
        If Not m_FlagPrintDone(m_ArrayIndex) Then
            If DoesPrint() Then
                DrawPage1()
                Page_Change(e)
                Exit Sub
            Else
                m_FlagPrintDone(m_ArrayIndex) = True
                ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
                m_FlagPrintDone(m_ArrayIndex + 1) = False
                m_ArrayIndex += 1
            End If
        Else
            m_ArrayIndex += 1
        End If
#End Region

#Region "P.2"
        ' DrawPage2 returns False right after drawing a page, which still needs Page_Change. True
        ' means all of its pages were already done or skipped, with m_ArrayIndex now pointing past
        ' them.
        If Not DrawPage2(e) Then
            Page_Change(e)
            Exit Sub
        End If
#End Region

#Region "計算書本文 1"
        ' Single page holding the Ck setting, the parameter table, the rockfall start conditions,
        ' the rock size and weight, and the calculation settings.
        If Not m_FlagPrintDone(m_ArrayIndex) Then
            If DoesPrint() Then
                DrawStringLeft("2) 抵抗係数Ckの設定", 11, "ＭＳ 明朝", 1, 6 * colpitch)
                ' With Opt12 the page shows the conversion from the equivalent friction
                ' coefficient, with the fraction built from separate strings and short rules.
                ' Without it the coefficient is marked as entered directly.
                If Opt12 Then
                    DrawStringLeft("等価摩擦係数μから下式にて換算", 11, "ＭＳ 明朝", 2.7, 10 * colpitch)
                    DrawStringLeft("Ck = a・α + b", 11, "ＭＳ 明朝", 4.2, 10 * colpitch)
                    DrawStringLeft("α=", 11, "ＭＳ 明朝", 6.2, 10 * colpitch)
                    DrawLine(6.7, 7.8, 14.2 * colpitch, 15.2 * colpitch, 0.5)
                    DrawLine(7.8, 5.6, 15.2 * colpitch, 16.2 * colpitch, 0.5)
                    DrawLine(5.6, 5.6, 16.2 * colpitch, 35 * colpitch, 0.5)
                    DrawLine(6.7, 6.7, 22 * colpitch, 32 * colpitch, 0.5)
                    DrawStringLeft("1 - ", 11, "ＭＳ 明朝", 6.2, 16.7 * colpitch)
                    DrawStringLeft("tanθ", 11, "ＭＳ 明朝", 6.7, 24.3 * colpitch)
                    DrawStringLeft("μ", 11, "ＭＳ 明朝", 5.7, 25.3 * colpitch)
                    DrawStringLeft("ここに、μ:等価摩擦係数", 11, "ＭＳ 明朝", 7.3, 40 * colpitch)
                    DrawStringLeft("θ:斜面勾配", 11, "ＭＳ 明朝", 8.3, 40 * colpitch)
                    DrawStringLeft("a = " & AA1.ToString("##0.0") & ",    b = " & BB2.ToString("##0.0"), 11, "ＭＳ 明朝", 9.5, 11 * colpitch)
                Else
                    DrawStringLeft("「直接入力」", 11, "ＭＳ 明朝", 3, 10 * colpitch)
                End If
                DrawStringLeft("3) パラメータ一覧表", 11, "ＭＳ 明朝", 11, 6 * colpitch)
                ' Parameter table frame: rows 12 to 24, from column 5 to column 102 in colpitch
                ' units. The short rules on row 13 split each parameter column into a mean half
                ' and a standard-deviation half.
                DrawLine(12, 12, 5 * colpitch, 102 * colpitch, 0.5)
                DrawLine(13, 13, 38 * colpitch, 102 * colpitch, 0.5)
                DrawLine(14, 14, 5 * colpitch, 102 * colpitch, 0.5)
                DrawLine(24, 24, 5 * colpitch, 102 * colpitch, 0.5)
                DrawLine(12, 24, 5 * colpitch, 5 * colpitch, 0.5)
                DrawLine(12, 24, 9 * colpitch, 9 * colpitch, 0.5)
                DrawLine(12, 24, 38 * colpitch, 38 * colpitch, 0.5)
                DrawLine(13, 24, 46 * colpitch, 46 * colpitch, 0.5)
                DrawLine(12, 24, 54 * colpitch, 54 * colpitch, 0.5)
                DrawLine(13, 24, 62 * colpitch, 62 * colpitch, 0.5)
                DrawLine(12, 24, 70 * colpitch, 70 * colpitch, 0.5)
                DrawLine(13, 24, 78 * colpitch, 78 * colpitch, 0.5)
                DrawLine(12, 24, 86 * colpitch, 86 * colpitch, 0.5)
                DrawLine(13, 24, 94 * colpitch, 94 * colpitch, 0.5)
                DrawLine(12, 24, 102 * colpitch, 102 * colpitch, 0.5)

                DrawStringCenter("NO", 11, "ＭＳ 明朝", 12.5, 5 * colpitch, 4 * colpitch)
                DrawStringCenter("名称", 11, "ＭＳ 明朝", 12.5, 9 * colpitch, 29 * colpitch)
                DrawStringCenter("μ", 11, "ＭＳ 明朝", 12, 38 * colpitch, 16 * colpitch)
                DrawStringCenter("e", 11, "ＭＳ 明朝", 12, 54 * colpitch, 16 * colpitch)
                DrawStringCenter("ρ", 11, "ＭＳ 明朝", 12, 70 * colpitch, 16 * colpitch)
                DrawStringCenter("Vcr", 11, "ＭＳ 明朝", 12, 86 * colpitch, 16 * colpitch)
                DrawStringCenter("X~", 11, "ＭＳ 明朝", 13.1, 38 * colpitch, 8 * colpitch)
                DrawStringCenter("σ", 11, "ＭＳ 明朝", 13, 46 * colpitch, 8 * colpitch)
                DrawStringCenter("X~", 11, "ＭＳ 明朝", 13.1, 54 * colpitch, 8 * colpitch)
                DrawStringCenter("σ", 11, "ＭＳ 明朝", 13, 62 * colpitch, 8 * colpitch)
                DrawStringCenter("X~", 11, "ＭＳ 明朝", 13.1, 70 * colpitch, 8 * colpitch)
                DrawStringCenter("σ", 11, "ＭＳ 明朝", 13, 78 * colpitch, 8 * colpitch)
                DrawStringCenter("X~", 11, "ＭＳ 明朝", 13.1, 86 * colpitch, 8 * colpitch)
                DrawStringCenter("σ", 11, "ＭＳ 明朝", 13, 94 * colpitch, 8 * colpitch)
                ' Parameter entries j = 2 to 11 go on rows 14 to 23 and are numbered j − 1, so
                ' ParaName(2) is item 1. DrawPage2 uses the same +2 offset when it turns CmbIndex
                ' into a parameter name.
                For j = 2 To 11
                    DrawStringLeft(ParaName(j), 9, "ＭＳ 明朝", 12 + j, 10 * colpitch)
                Next j
                For j = 2 To 11
                    ' ParaMatrix columns 2 to 9 are printed under the mean and σ headings for μ,
                    ' e, ρ and Vcr in that order. Each value is right-aligned against the next
                    ' rule.
                    DrawStringRight(ParaMatrix(j, 2), 11, "ＭＳ 明朝", 12 + j, 46 * colpitch)
                    DrawStringRight(ParaMatrix(j, 3), 11, "ＭＳ 明朝", 12 + j, 54 * colpitch)
                    DrawStringRight(ParaMatrix(j, 4), 11, "ＭＳ 明朝", 12 + j, 62 * colpitch)
                    DrawStringRight(ParaMatrix(j, 5), 11, "ＭＳ 明朝", 12 + j, 70 * colpitch)
                    DrawStringRight(ParaMatrix(j, 6), 11, "ＭＳ 明朝", 12 + j, 78 * colpitch)
                    DrawStringRight(ParaMatrix(j, 7), 11, "ＭＳ 明朝", 12 + j, 86 * colpitch)
                    DrawStringRight(ParaMatrix(j, 8), 11, "ＭＳ 明朝", 12 + j, 94 * colpitch)
                    DrawStringRight(ParaMatrix(j, 9), 11, "ＭＳ 明朝", 12 + j, 102 * colpitch)
                    DrawStringCenter((j - 1).ToString, 11, "ＭＳ 明朝", 12 + j, 5 * colpitch, 4 * colpitch)
                Next j
                DrawStringLeft("μ:すべり摩擦係数、e:法線方向速度比、ρ:接線方向速度比、Vcr:限界速度", 9, "ＭＳ 明朝", 24, 10 * colpitch)
                DrawStringLeft("X~:平均値、σ:標準偏差", 9, "ＭＳ 明朝", 24.7, 10 * colpitch)
                DrawStringLeft("4-3.落石条件", 11, "ＭＳ ゴシック", 27, 4 * colpitch)
                DrawStringLeft("1) 落石開始条件", 11, "ＭＳ 明朝", 29, 6 * colpitch)
                DrawStringLeft("落石開始点", 11, "ＭＳ 明朝", 30, 11 * colpitch)
                DrawStringLeft("X0 = " & CSng(Xst).ToString("##0.000") & " (m)", 11, "ＭＳ 明朝", 30, 39 * colpitch)
                DrawStringLeft("斜面上からの落下高", 11, "ＭＳ 明朝", 31, 11 * colpitch)
                DrawStringLeft("H0 = " & fallH.ToString("##0.000") & " (m)", 11, "ＭＳ 明朝", 31, 39 * colpitch)
                DrawStringLeft("初速度    ", 11, "ＭＳ 明朝", 32, 11 * colpitch)
                DrawStringLeft("水平 VH = " & VH0.ToString("##0.000") & " (m/s)", 11, "ＭＳ 明朝", 32, 33 * colpitch)
                DrawStringLeft("鉛直 VV = " & VV0.ToString("##0.000") & " (m/s)", 11, "ＭＳ 明朝", 33, 33 * colpitch)
                DrawStringLeft("2) 落石重量の設定方法", 11, "ＭＳ 明朝", 35, 6 * colpitch)
                If Opt56 Then
                    DrawStringLeft("rとγsから算定", 11, "ＭＳ 明朝", 36.5, 28 * colpitch)
                Else
                    DrawStringLeft("直接指定", 11, "ＭＳ 明朝", 36.5, 24 * colpitch)
                End If
                DrawStringLeft("3) 落石の大きさ・重量等", 11, "ＭＳ 明朝", 38, 6 * colpitch)
                DrawStringLeft("落石の半径", 11, "ＭＳ 明朝", 39, 11 * colpitch)
                DrawStringLeft("r = " & r.ToString("##0.000") & " (m)", 11, "ＭＳ 明朝", 39, 39 * colpitch)
                DrawStringLeft("落石の密度", 11, "ＭＳ 明朝", 40, 11 * colpitch)
                DrawStringLeft("γs= " & GM.ToString("##0.000") & " (KN/m3)", 11, "ＭＳ 明朝", 40, 38 * colpitch)
                DrawStringLeft("落石の重量", 11, "ＭＳ 明朝", 41, 11 * colpitch)
                DrawStringLeft("W = " & RockW.ToString("##0.000") & " (KN)", 11, "ＭＳ 明朝", 41, 39 * colpitch)
                DrawStringLeft("4-4.計算条件", 11, "ＭＳ ゴシック", 44, 4 * colpitch)
                DrawStringLeft("試行回数   " & Ns.ToString & " (回)", 11, "ＭＳ 明朝", 46, 11 * colpitch)
                DrawStringLeft("時間刻み   " & PT.ToString("##0.000") & " (sec)", 11, "ＭＳ 明朝", 47, 11 * colpitch)
                Page_Change(e)
                Exit Sub
            Else
                If m_OutPutSelect = OutPutSelect.MM_Print Then
                    If IsFormShown("frmPreview") Then
                        If m_ArrayIndex = 3 Then
                            frmPreview.Refresh()
                        End If
                    End If
                End If
                m_FlagPrintDone(m_ArrayIndex) = True
                ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
                m_FlagPrintDone(m_ArrayIndex + 1) = False
                m_ArrayIndex += 1
            End If
        Else
            m_ArrayIndex += 1
        End If
#End Region


        ' DM counts the active check lines for the count shown on the next page.
        DM = 0
        If FlagtestLine(1) Then DM += 1
        If FlagtestLine(2) Then DM += 1
        If FlagtestLine(3) Then DM += 1

        ' Inactive lines get the X key 10000 so the sort below moves them behind active ones.
        ' tLineNO records which original line each sorted position came from.
        If FlagtestLine(1) Then
            tXck(1) = Xck(1)
        Else
            tXck(1) = 10000.0#
        End If
        If FlagtestLine(2) Then
            tXck(2) = Xck(2)
        Else
            tXck(2) = 10000.0#
        End If
        If FlagtestLine(3) Then
            tXck(3) = Xck(3)
        Else
            tXck(3) = 10000.0#
        End If
        tLineNO(1) = 1
        tLineNO(2) = 2
        tLineNO(3) = 3
        'ポインターのソート(番号)
        Dim itemp As Integer
        Dim stemp As Single
        If tXck(1) >= tXck(2) Then
            itemp = tLineNO(2)
            tLineNO(2) = tLineNO(1)
            tLineNO(1) = itemp
            stemp = tXck(2)
            tXck(2) = tXck(1)
            tXck(1) = stemp
        End If
        If tXck(1) >= tXck(3) Then
            itemp = tLineNO(3)
            tLineNO(3) = tLineNO(1)
            tLineNO(1) = itemp
            stemp = tXck(3)
            tXck(3) = tXck(1)
            tXck(1) = stemp
        End If
        If tXck(2) >= tXck(3) Then
            itemp = tLineNO(3)
            tLineNO(3) = tLineNO(2)
            tLineNO(2) = itemp
            stemp = tXck(3)
            tXck(3) = tXck(2)
            tXck(2) = stemp
        End If
        ' tYck is taken through tLineNO after sorting, so every t-array is indexed by sorted
        ' position. Code needing per-line data such as LineTH or FlagTH goes through tLineNO.
        tYck(1) = Yck(tLineNO(1))
        tYck(2) = Yck(tLineNO(2))
        tYck(3) = Yck(tLineNO(3))

#Region "II.照査点設定"
        ' §5 page: a table of the three sorted positions showing X, the line angle converted from
        ' radians to degrees, and whether the angle follows the slope normal (FlagTH 0), the
        ' vertical (1) or a given value.
        If Not m_FlagPrintDone(m_ArrayIndex) Then
            If DoesPrint() Then
                DrawStringLeft("§5. 照査点設定", 11, "ＭＳ ゴシック", 1, 1 * colpitch)
                DrawStringLeft("照査点数     " & DM.ToString & " 地点", 11, "ＭＳ 明朝", 3, 6 * colpitch)
                DrawStringLeft("照査点位置及び照査線角度", 11, "ＭＳ 明朝", 5, 6 * colpitch)
                DrawLine(6.5, 6.5, 6 * colpitch, 70 * colpitch, 0.5)
                DrawLine(8.5, 8.5, 6 * colpitch, 70 * colpitch, 0.5)
                DrawLine(12.1, 12.1, 6 * colpitch, 70 * colpitch, 0.5)
                DrawLine(6.5, 12.1, 6 * colpitch, 6 * colpitch, 0.5)
                DrawLine(6.5, 12.1, 17 * colpitch, 17 * colpitch, 0.5)
                DrawLine(6.5, 12.1, 30 * colpitch, 30 * colpitch, 0.5)
                DrawLine(6.5, 12.1, 46 * colpitch, 46 * colpitch, 0.5)
                DrawLine(6.5, 12.1, 70 * colpitch, 70 * colpitch, 0.5)
                DrawStringCenter("照査点", 11, "ＭＳ 明朝", 7, 6 * colpitch, 11 * colpitch)
                DrawStringCenter("照査位置", 11, "ＭＳ 明朝", 6.6, 17 * colpitch, 13 * colpitch)
                DrawStringCenter("X(m)", 11, "ＭＳ 明朝", 7.5, 17 * colpitch, 13 * colpitch)
                DrawStringCenter("照査線角度", 11, "ＭＳ 明朝", 6.6, 30 * colpitch, 16 * colpitch)
                DrawStringCenter("θ(°)", 11, "ＭＳ 明朝", 7.5, 30 * colpitch, 16 * colpitch)
                DrawStringCenter("備考", 11, "ＭＳ 明朝", 7, 46 * colpitch, 24 * colpitch)
                DrawStringCenter("NO.1", 11, "ＭＳ 明朝", 8.7, 6 * colpitch, 11 * colpitch)
                DrawStringCenter("NO.2", 11, "ＭＳ 明朝", 9.9, 6 * colpitch, 11 * colpitch)
                DrawStringCenter("NO.3", 11, "ＭＳ 明朝", 11.1, 6 * colpitch, 11 * colpitch)
                If FlagtestLine(tLineNO(1)) Then
                    DrawStringRight(tXck(1).ToString("##0.00"), 11, "ＭＳ 明朝", 8.7, 30 * colpitch)
                    DrawStringRight((LineTH(tLineNO(1)) * 180 / 3.1415926532).ToString("##0.0000"), 11, "ＭＳ 明朝", 8.7, 46 * colpitch)
                    If FlagTH(tLineNO(1)) = 0 Then
                        DrawStringCenter("斜面法線方向", 11, "ＭＳ 明朝", 8.7, 46 * colpitch, 24 * colpitch)
                    ElseIf FlagTH(tLineNO(1)) = 1 Then
                        DrawStringCenter("垂直方向", 11, "ＭＳ 明朝", 8.7, 46 * colpitch, 24 * colpitch)
                    Else
                        DrawStringCenter("角度指定", 11, "ＭＳ 明朝", 8.7, 46 * colpitch, 24 * colpitch)
                    End If
                End If
                If FlagtestLine(tLineNO(2)) Then
                    DrawStringRight(tXck(2).ToString("##0.00"), 11, "ＭＳ 明朝", 9.9, 30 * colpitch)
                    DrawStringRight((LineTH(tLineNO(2)) * 180 / 3.1415926532).ToString("##0.0000"), 11, "ＭＳ 明朝", 9.9, 46 * colpitch)
                    If FlagTH(tLineNO(2)) = 0 Then
                        DrawStringCenter("斜面法線方向", 11, "ＭＳ 明朝", 9.9, 46 * colpitch, 24 * colpitch)
                    ElseIf FlagTH(tLineNO(2)) = 1 Then
                        DrawStringCenter("垂直方向", 11, "ＭＳ 明朝", 9.9, 46 * colpitch, 24 * colpitch)
                    Else
                        DrawStringCenter("角度指定", 11, "ＭＳ 明朝", 9.9, 46 * colpitch, 24 * colpitch)
                    End If
                End If
                If FlagtestLine(tLineNO(3)) Then
                    DrawStringRight(tXck(3).ToString("##0.00"), 11, "ＭＳ 明朝", 11.1, 30 * colpitch)
                    DrawStringRight((LineTH(tLineNO(3)) * 180 / 3.1415926532).ToString("##0.0000"), 11, "ＭＳ 明朝", 11.1, 46 * colpitch)
                    If FlagTH(tLineNO(3)) = 0 Then
                        DrawStringCenter("斜面法線方向", 11, "ＭＳ 明朝", 11.1, 46 * colpitch, 24 * colpitch)
                    ElseIf FlagTH(tLineNO(3)) = 1 Then
                        DrawStringCenter("垂直方向", 11, "ＭＳ 明朝", 11.1, 46 * colpitch, 24 * colpitch)
                    Else
                        DrawStringCenter("角度指定", 11, "ＭＳ 明朝", 11.1, 46 * colpitch, 24 * colpitch)
                    End If
                End If
                DrawStringLeft("注) 照査線角度θは、照査線が鉛直線となす角度を示す", 9, "ＭＳ ゴシック", 12.3, 11.5 * colpitch)
                Page_Change(e)
                Exit Sub
            Else
                m_FlagPrintDone(m_ArrayIndex) = True
                ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
                m_FlagPrintDone(m_ArrayIndex + 1) = False
                m_ArrayIndex += 1
            End If
        Else
            m_ArrayIndex += 1
        End If
#End Region

#Region "III.照査点分析"
        ' The §6 heading goes onto the current page without Page_Change, so it shares that page
        ' with the first check point's table or, when no point is active, makes up the page alone.
        If Not m_FlagPrintDone(m_ArrayIndex) Then
            If DoesPrint() Then
                DrawStringLeft("§6. 計算結果", 11, "ＭＳ ゴシック", 1, 1 * colpitch)
            End If
        End If

        ' A table that fills its page returns False: that page is finished, emCnt1 counts it, and
        ' the call ends. When the table ends on a page still open, that page is finished too and
        ' its index is stored in emTrialCalcExcludeIndex. Later walks can then jump over all
        ' emCnt1 pages of this table without recomputing the crossings.
        If Flag0 And FlagtestLine(tLineNO(1)) Then
            '照査点NO.1
            If Not m_FlagPrintDone(m_ArrayIndex) Then
                If DoesPrint() Then
                    DrawStringLeft("6-1.照査点 NO.1( x=" & tXck(1).ToString("##0.00") & ")", 11, "ＭＳ ゴシック", 3, 4 * colpitch)
                End If
            End If
            If Not 照査点データ一覧表示(1, e) Then
                Page_Change(e)
                emCnt1 += 1
                Exit Sub
            Else
                If Not m_FlagPrintDone(m_ArrayIndex) Then
                    Page_Change(e)
                    emTrialCalcExcludeIndex = m_ArrayIndex
                    emCnt1 += 1
                    Exit Sub
                Else
                    m_ArrayIndex += 1
                End If
            End If
        Else
            ' Only the first position has this branch. Because inactive positions sort last, an
            ' inactive first position leaves nothing to list, and the page holding just the §6
            ' heading is still emitted.
            If Not m_FlagPrintDone(m_ArrayIndex) Then
                If DoesPrint() Then
                    Page_Change(e)
                    Exit Sub
                Else
                    m_FlagPrintDone(m_ArrayIndex) = True
                    ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
                    m_FlagPrintDone(m_ArrayIndex + 1) = False
                    m_ArrayIndex += 1
                End If
            Else
                m_ArrayIndex += 1
            End If
        End If
        ' Positions 2 and 3 follow the same pattern with their own page counters, and they use no
        ' page at all when inactive.
        If Flag0 And FlagtestLine(tLineNO(2)) Then
            '照査点NO.2
            If Not m_FlagPrintDone(m_ArrayIndex) Then
                If DoesPrint() Then
                    DrawStringLeft("6-2.照査点 NO.2( x=" & tXck(2).ToString("##0.00") & ")", 11, "ＭＳ ゴシック", 3, 4 * colpitch)
                End If
            End If
            If Not 照査点データ一覧表示(2, e) Then
                Page_Change(e)
                emCnt2 += 1
                Exit Sub
            Else
                If Not m_FlagPrintDone(m_ArrayIndex) Then
                    Page_Change(e)
                    emTrialCalcExcludeIndex = m_ArrayIndex
                    emCnt2 += 1
                    Exit Sub
                Else
                    m_ArrayIndex += 1
                End If
            End If
        End If
        If Flag0 And FlagtestLine(tLineNO(3)) Then
            '照査点NO.3
            If Not m_FlagPrintDone(m_ArrayIndex) Then
                If DoesPrint() Then
                    DrawStringLeft("6-3.照査点 NO.3( x=" & tXck(3).ToString("##0.00") & ")", 11, "ＭＳ ゴシック", 3, 4 * colpitch)
                End If
            End If
            If Not 照査点データ一覧表示(3, e) Then
                Page_Change(e)
                emCnt3 += 1
                Exit Sub
            Else
                If Not m_FlagPrintDone(m_ArrayIndex) Then
                    Page_Change(e)
                    emTrialCalcExcludeIndex = m_ArrayIndex
                    emCnt3 += 1
                    Exit Sub
                Else
                    m_ArrayIndex += 1
                End If
            End If
        End If
#Region "計算書本文 7.照査点分析"
        ' The §7 settings are drawn on the current page without finishing it, so they share the
        ' page with position 1's analysis, which starts lower down at row 13.
        If Not m_FlagPrintDone(m_ArrayIndex) Then
            If DoesPrint() Then
                DrawString("§7. 照査点分析", 11, "ＭＳ ゴシック", 1, 1 * colpitch, RGB(0, 0, 0))
                '7.分析設定
                DrawString("7-0.分析設定", 11, "ＭＳ ゴシック", 3, 4 * colpitch, RGB(0, 0, 0))
                DrawString("1) 統計処理に用いる理論分布", 11, "ＭＳ 明朝", 5, 6 * colpitch, RGB(0, 0, 0))
                DrawString("2) 信頼係数(確率値)", 11, "ＭＳ 明朝", 6, 6 * colpitch, RGB(0, 0, 0))
                DrawString("3) 分析対象データ", 11, "ＭＳ 明朝", 7, 6 * colpitch, RGB(0, 0, 0))
                DrawString("4) 跳躍量の考え方", 11, "ＭＳ 明朝", 8, 6 * colpitch, RGB(0, 0, 0))
                DrawString("5) ヒストグラム分割数", 11, "ＭＳ 明朝", 9, 6 * colpitch, RGB(0, 0, 0))
                DrawString("6) 検定手法", 11, "ＭＳ 明朝", 10, 6 * colpitch, RGB(0, 0, 0))
                DrawString("7) 有意水準", 11, "ＭＳ 明朝", 11, 6 * colpitch, RGB(0, 0, 0))
                ' OptANL 1 picks the distribution by a normality test, 2 uses the normal
                ' distribution and any other value the lognormal one. The test-method and
                ' significance-level lines appear only for OptANL 1.
                If OptANL = 1 Then
                    DrawString("正規性検定に基づく理論分布", 11, "ＭＳ 明朝", 5, 50 * colpitch, RGB(0, 0, 0))
                ElseIf OptANL = 2 Then
                    DrawString("正規分布として計算", 11, "ＭＳ 明朝", 5, 50 * colpitch, RGB(0, 0, 0))
                Else
                    DrawString("対数正規分布として計算", 11, "ＭＳ 明朝", 5, 50 * colpitch, RGB(0, 0, 0))
                End If
                DrawString(strProb & " (%)", 11, "ＭＳ 明朝", 6, 50 * colpitch, RGB(0, 0, 0))
                If Opt89 Then
                    DrawString("全データ", 11, "ＭＳ 明朝", 7, 50 * colpitch, RGB(0, 0, 0))
                Else
                    DrawString("飛行運動のみ", 11, "ＭＳ 明朝", 7, 50 * colpitch, RGB(0, 0, 0))
                End If
                If OptD7 = 0 Then
                    DrawString("照査点地盤面に対して法線方向の長さ", 11, "ＭＳ 明朝", 8, 50 * colpitch, RGB(0, 0, 0))
                Else
                    DrawString("照査線方向の長さ", 11, "ＭＳ 明朝", 8, 50 * colpitch, RGB(0, 0, 0))
                End If
                If Opt67 = 1 Then
                    DrawString("自動(スタージェス式)", 11, "ＭＳ 明朝", 9, 50 * colpitch, RGB(0, 0, 0))
                Else
                    DrawString("分割数指定", 11, "ＭＳ 明朝", 9, 50 * colpitch, RGB(0, 0, 0))
                End If
                If OptANL = 1 Then
                    If OptDA Then
                        DrawString("D'Agostino and Pearson 検定", 11, "ＭＳ 明朝", 10, 50 * colpitch, RGB(0, 0, 0))
                    Else
                        DrawString("Anderson and Darling 検定", 11, "ＭＳ 明朝", 10, 50 * colpitch, RGB(0, 0, 0))
                    End If
                    If OptAB Then
                        DrawString("α=5.0%", 11, "ＭＳ 明朝", 11, 50 * colpitch, RGB(0, 0, 0))
                    Else
                        DrawString("α=1.0%", 11, "ＭＳ 明朝", 11, 50 * colpitch, RGB(0, 0, 0))
                    End If
                End If
            End If
        End If
#End Region
        '==============================================================================
        '照査点分析計算
        '==============================================================================
        If Flag0 And FlagtestLine(tLineNO(1)) Then
            ' Analysis page for position 1. 印刷用照査点計算 in MM_Print mode fills the sample arrays and
            ' DataNum/FNs without drawing rows. The three 統計処理 routines run next, then 照査点分析データ表示
            ' prints the results from row sGyo. That row is 16 here, below the §7 settings, and 6
            ' for the other positions.
            If Not m_FlagPrintDone(m_ArrayIndex) Then
                If DoesPrint() Then
                    DrawStringLeft("7-1.照査点NO.1(x=" & tXck(1).ToString("##0.00") & ")", 11, "ＭＳ ゴシック", 13, 4 * colpitch)
                    sGyo = 16
                    印刷用照査点計算(1, tXck(1), OutPutSelect.MM_Print, e)
                    Call 跳躍量データ統計処理(1, 1)
                    Call 線速度データ統計処理(1)
                    Call エネルギーデータ統計処理(1)
                    Call 照査点分析データ表示(1)
                    Page_Change(e)
                    Exit Sub
                Else
                    m_FlagPrintDone(m_ArrayIndex) = True
                    ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
                    m_FlagPrintDone(m_ArrayIndex + 1) = False
                    m_ArrayIndex += 1
                End If
            Else
                m_ArrayIndex += 1
            End If
            ' Histogram page: Corg, CXmax and RYmax are set before the histogram routines are
            ' called, with Rorg at 18, 35 and 52 for the three stacked charts.
            If Not m_FlagPrintDone(m_ArrayIndex) Then
                If DoesPrint() Then
                    DrawStringLeft("照査点X座標 X=" & tXck(1).ToString("##0.00") & "m", 11, "ＭＳ 明朝", 0, 3 * colpitch)
                    Corg = 12
                    Rorg = 18
                    CXmax = 80
                    RYmax = 12
                    Call 印刷用跳躍量ヒストグラム(1)
                    Rorg = 35
                    Call 印刷用線速度ヒストグラム(1)
                    Rorg = 52
                    Call 印刷用エネルギーヒストグラム(1)
                    Page_Change(e)
                    Exit Sub
                Else
                    m_FlagPrintDone(m_ArrayIndex) = True
                    ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
                    m_FlagPrintDone(m_ArrayIndex + 1) = False
                    m_ArrayIndex += 1
                End If
            Else
                m_ArrayIndex += 1
            End If
        Else
            ' With the first position inactive, the page that holds the §7 settings is emitted on
            ' its own.
            If Not m_FlagPrintDone(m_ArrayIndex) Then
                If DoesPrint() Then
                    Page_Change(e)
                    Exit Sub
                Else
                    m_FlagPrintDone(m_ArrayIndex) = True
                    ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
                    m_FlagPrintDone(m_ArrayIndex + 1) = False
                    m_ArrayIndex += 1
                End If
            Else
                m_ArrayIndex += 1
            End If
        End If
        ' Positions 2 and 3 each take an analysis page and a histogram page, only when active.
        If Flag0 And FlagtestLine(tLineNO(2)) Then
            If Not m_FlagPrintDone(m_ArrayIndex) Then
                If DoesPrint() Then
                    DrawStringLeft("7-2.照査点NO.2(x=" & tXck(2).ToString("##0.00") & ")", 11, "ＭＳ ゴシック", 3, 4 * colpitch)
                    sGyo = 6
                    印刷用照査点計算(2, tXck(2), OutPutSelect.MM_Print, e)
                    Call 跳躍量データ統計処理(2, 1)
                    Call 線速度データ統計処理(2)
                    Call エネルギーデータ統計処理(2)
                    Call 照査点分析データ表示(2)
                    Page_Change(e)
                    Exit Sub
                Else
                    m_FlagPrintDone(m_ArrayIndex) = True
                    ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
                    m_FlagPrintDone(m_ArrayIndex + 1) = False
                    m_ArrayIndex += 1
                End If
            Else
                m_ArrayIndex += 1
            End If
            If Not m_FlagPrintDone(m_ArrayIndex) Then
                If DoesPrint() Then
                    DrawStringLeft("照査点X座標 X=" & tXck(2).ToString("##0.00") & "m", 11, "ＭＳ 明朝", 0, 3 * colpitch)
                    Corg = 12
                    Rorg = 18
                    CXmax = 80
                    RYmax = 12
                    Call 印刷用跳躍量ヒストグラム(2)
                    Rorg = 35
                    Call 印刷用線速度ヒストグラム(2)
                    Rorg = 52
                    Call 印刷用エネルギーヒストグラム(2)
                    Page_Change(e)
                    Exit Sub
                Else
                    m_FlagPrintDone(m_ArrayIndex) = True
                    ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
                    m_FlagPrintDone(m_ArrayIndex + 1) = False
                    m_ArrayIndex += 1
                End If
            Else
                m_ArrayIndex += 1
            End If
        End If
        If Flag0 And FlagtestLine(tLineNO(3)) Then
            If Not m_FlagPrintDone(m_ArrayIndex) Then
                If DoesPrint() Then
                    DrawStringLeft("7-3.照査点NO.3(x=" & tXck(3).ToString("##0.00") & ")", 11, "ＭＳ ゴシック", 3, 4 * colpitch)
                    sGyo = 6
                    印刷用照査点計算(3, tXck(3), OutPutSelect.MM_Print, e)
                    Call 跳躍量データ統計処理(3, 1)
                    Call 線速度データ統計処理(3)
                    Call エネルギーデータ統計処理(3)
                    Call 照査点分析データ表示(3)
                    Page_Change(e)
                    Exit Sub
                Else
                    m_FlagPrintDone(m_ArrayIndex) = True
                    ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
                    m_FlagPrintDone(m_ArrayIndex + 1) = False
                    m_ArrayIndex += 1
                End If
            Else
                m_ArrayIndex += 1
            End If
            If Not m_FlagPrintDone(m_ArrayIndex) Then
                If DoesPrint() Then
                    DrawStringLeft("照査点X座標 X=" & tXck(3).ToString("##0.00") & "m", 11, "ＭＳ 明朝", 0, 3 * colpitch)
                    Corg = 12
                    Rorg = 18
                    CXmax = 80
                    RYmax = 12
                    Call 印刷用跳躍量ヒストグラム(3)
                    Rorg = 35
                    Call 印刷用線速度ヒストグラム(3)
                    Rorg = 52
                    Call 印刷用エネルギーヒストグラム(3)
                    Page_Change(e)
                    Exit Sub
                Else
                    m_FlagPrintDone(m_ArrayIndex) = True
                    ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
                    m_FlagPrintDone(m_ArrayIndex + 1) = False
                    m_ArrayIndex += 1
                End If
            Else
                m_ArrayIndex += 1
            End If
        End If

        ' The §8-1 summary table and then the §8-2 slope charts, each on its own page.
        If Not m_FlagPrintDone(m_ArrayIndex) Then
            If DoesPrint() Then
                Call 基本統計量表示()
                Page_Change(e)
                Exit Sub
            Else
                m_FlagPrintDone(m_ArrayIndex) = True
                ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
                m_FlagPrintDone(m_ArrayIndex + 1) = False
                m_ArrayIndex += 1
            End If
        Else
            m_ArrayIndex += 1
        End If
        If Not m_FlagPrintDone(m_ArrayIndex) Then
            If DoesPrint() Then
                DrawSlopeProperty()
                Page_Change(e)
                Exit Sub
            Else
                m_FlagPrintDone(m_ArrayIndex) = True
                ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
                m_FlagPrintDone(m_ArrayIndex + 1) = False
                m_ArrayIndex += 1
            End If
        Else
            m_ArrayIndex += 1
        End If
#End Region

        ' The trajectory figure is the last page. It is drawn without Page_Change, so the
        ' watermark and margin frame are added here, and this page is never marked done.
        If DoesPrint() Then
            印刷用DrawSimulation(e)
            体験版印字()
            DrawMargine(e)
        End If

        ' In preview or a test-print walk, the index of the last page is the page count, since
        ' pages are numbered from 1.
        If m_OutPutSelect = OutPutSelect.MM_Preview Or m_FlagTestPrint Then
            m_TotalPageNum = m_ArrayIndex
        End If
        ' Once the walk reaches the end, the preview's counter shows page 1 of the new total.
        If IsFormShown("frmPreview") Then
            If m_OutPutSelect = OutPutSelect.MM_Preview Then
                frmPreview.txtPageNum.Text = "1/" & m_TotalPageNum.ToString
            End If
        End If
        If IsFormShown("frmProgressBar") Then
            frmProgressBar.Close()
        End If

        ' Clearing HasMorePages here ends the job after the figure page, whatever m_FlagPrint
        ' holds for later indexes.
        If Not e Is Nothing Then
            e.HasMorePages = False
        End If

    End Sub

    ''' <summary>
    ''' Draws the §8-1 table for three check points: a 3.8-row header, then three 14-row blocks.
    ''' Each block holds the maximum, the reliability value, ε and seven statistics for jump height,
    ''' speed and energy. The frame is drawn for all three positions; values are filled in only for
    ''' active ones, by the form of this routine that takes a point number.
    ''' </summary>
    Private Sub 基本統計量表示()
        Dim i As Integer
        Dim i1 As Integer

        '基本統計量計算書
        DrawString("§8. 分析結果一覧表", 11, "ＭＳ ゴシック", 1, 1 * colpitch, RGB(0, 0, 0))
        DrawString("8-1.一覧表", 11, "ＭＳ ゴシック", 3, 4 * colpitch, RGB(0, 0, 0))
        sGyo = 6
        DrawLine(sGyo, sGyo, 8 * colpitch, 99 * colpitch, 0.5)
        DrawLine(sGyo + 3.8, sGyo + 3.8, 8 * colpitch, 99 * colpitch, 0.5)
        DrawString("照査位置X(m)", 10, "ＭＳ 明朝", sGyo + DB, 17.2 * colpitch, RGB(0, 0, 0))
        DrawString("照査角度θ(°)", 10, "ＭＳ 明朝", sGyo + 1, 17.2 * colpitch, RGB(0, 0, 0))
        DrawString("分析データ数N(個)", 10, "ＭＳ 明朝", sGyo + 1.9, 17.2 * colpitch, RGB(0, 0, 0))
        DrawString("分析対象", 10, "ＭＳ 明朝", sGyo + 2.8, 17.2 * colpitch, RGB(0, 0, 0))
        DrawStringCenter("照査点", 10, "ＭＳ 明朝", sGyo + 1.45, 8 * colpitch, 9 * colpitch)

        DrawStringCenter("項目", 11, "ＭＳ 明朝", sGyo + 1.45, 35 * colpitch, 19 * colpitch)
        DrawStringCenter("跳躍量", 11, "ＭＳ 明朝", sGyo + 1.1, 54 * colpitch, 15 * colpitch)
        DrawStringCenter("h(m)", 11, "ＭＳ 明朝", sGyo + 1.9, 54 * colpitch, 15 * colpitch)
        DrawStringCenter("線速度", 11, "ＭＳ 明朝", sGyo + 1.1, 69 * colpitch, 15 * colpitch)
        DrawStringCenter("V(m/s)", 11, "ＭＳ 明朝", sGyo + 1.9, 69 * colpitch, 15 * colpitch)
        DrawStringCenter("エネルギー", 11, "ＭＳ 明朝", sGyo + 1.1, 84 * colpitch, 15 * colpitch)
        DrawStringCenter("E(kJ)", 11, "ＭＳ 明朝", sGyo + 1.9, 84 * colpitch, 15 * colpitch)
        DrawLine(6, 52.1, 8 * colpitch, 8 * colpitch, 0.5)
        DrawLine(6, 52.1, 17 * colpitch, 17 * colpitch, 0.5)
        DrawLine(6, 52.1, 35 * colpitch, 35 * colpitch, 0.5)
        DrawLine(6, 52.1, 54 * colpitch, 54 * colpitch, 0.5)
        DrawLine(6, 52.1, 69 * colpitch, 69 * colpitch, 0.5)
        DrawLine(6, 52.1, 84 * colpitch, 84 * colpitch, 0.5)
        DrawLine(6, 52.1, 99 * colpitch, 99 * colpitch, 0.5)
        ' Block positions: sGyo starts at 6 + 3.8 − 1 = 8.8, and each block adds 1 + DB before
        ' drawing and 13 after. Blocks therefore start at rows 9.9, 24.0 and 38.1, and the last
        ' bottom rule lands on 52.1, where the vertical rules end.
        sGyo = sGyo + 3.8 - 1
        For i = 1 To 3
            sGyo = sGyo + 1 + DB
            DrawLine(sGyo, sGyo, 8 * colpitch, 99 * colpitch, 0.5)
            DrawLine(sGyo + 2, sGyo + 2, 35 * colpitch, 99 * colpitch, 0.5)
            DrawLine(sGyo + 5, sGyo + 5, 35 * colpitch, 99 * colpitch, 0.5)
            For i1 = 1 To 8
                DrawLine(sGyo + 5 + i1, sGyo + 5 + i1, 35 * colpitch, 99 * colpitch, 0.5)
            Next i1
            DrawLine(sGyo + 14, sGyo + 14, 8 * colpitch, 99 * colpitch, 0.5)

            DrawString("最大値(Xmax)", 11, "ＭＳ 明朝", sGyo + 0.5 + DB, 35.5 * colpitch, RGB(0, 0, 0))
            DrawString(strProb & "%信頼値", 11, "ＭＳ 明朝", sGyo + 3 + DB, 35.5 * colpitch, RGB(0, 0, 0))
            DrawString("ε(参考値)", 11, "ＭＳ 明朝", sGyo + 5 + DB, 35.5 * colpitch, RGB(0, 0, 0))

            DrawString("最小値(Xmin)", 11, "ＭＳ 明朝", sGyo + 6 + DB, 35.5 * colpitch, RGB(0, 0, 0))
            DrawString("平均値(X~)", 11, "ＭＳ 明朝", sGyo + 7 + DB, 35.5 * colpitch, RGB(0, 0, 0))
            DrawString("標準偏差(σ)", 11, "ＭＳ 明朝", sGyo + 8 + DB, 35.5 * colpitch, RGB(0, 0, 0))
            DrawString("尖度", 11, "ＭＳ 明朝", sGyo + 9 + DB, 35.5 * colpitch, RGB(0, 0, 0))
            DrawString("歪度", 11, "ＭＳ 明朝", sGyo + 10 + DB, 35.5 * colpitch, RGB(0, 0, 0))
            DrawString("X~+1σ", 11, "ＭＳ 明朝", sGyo + 11 + DB, 35.5 * colpitch, RGB(0, 0, 0))
            DrawString("X~+2σ", 11, "ＭＳ 明朝", sGyo + 12 + DB, 35.5 * colpitch, RGB(0, 0, 0))
            DrawString("X~+3σ", 11, "ＭＳ 明朝", sGyo + 13 + DB, 35.5 * colpitch, RGB(0, 0, 0))
            DrawStringCenter("NO." & i.ToString, 11, "ＭＳ 明朝", sGyo + 6.5, 8 * colpitch, 9 * colpitch)
            sGyo += 13
        Next i

        DrawStringRight("ε= 分析データ総数に占める信頼値以下のデータ数の割合", 9, "ＭＳ 明朝", sGyo + 1.2, 98 * colpitch)

        ' Values go onto the same rows: 6 + 3.8 + DB = 9.9 for the first block. The per-point
        ' routine advances sGyo by 14, and + DB then gives 24.0 and 38.1. This lines up only
        ' because active positions are sorted ahead of inactive ones.
        sGyo = 6
        If Flag0 And FlagtestLine(tLineNO(1)) Then
            sGyo = sGyo + 3.8 + DB
            Call 基本統計量表示(1)
        End If
        If Flag0 And FlagtestLine(tLineNO(2)) Then
            sGyo = sGyo + DB
            Call 基本統計量表示(2)
        End If
        If Flag0 And FlagtestLine(tLineNO(3)) Then
            sGyo = sGyo + DB
            Call 基本統計量表示(3)
        End If

    End Sub

    ''' <summary>
    ''' Draws the §8-3 figure in device pixels. It draws the filled ground section, a square grid
    ''' with axis values and the slope outline. Then come the start circle, every stored path, each
    ''' path's end point and the check lines. Nothing but the heading is drawn unless Flag0 is set.
    ''' Pens are swapped through SetLinePenStyle and ResetLinePenStyle with io20 as the base pen,
    ''' which is put back at the end.
    ''' </summary>
    Private Sub 印刷用DrawSimulation(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        '計算終了後結果表示
        DrawString("8-3.軌跡図", 11, "ＭＳ ゴシック", 3, 4 * colpitch, RGB(0, 0, 0))

        Dim i As Integer
        Dim j As Integer
        Dim tmpGrd As Integer
        Dim ScaleXY As Single
        Dim tmpXorg As Single
        Dim ViewField1 As Single
        Dim tmpYorg As Single
        Dim tmpX1 As Single
        Dim utpXChangeJikuR As Single
        Dim tmpY1 As Single
        Dim utpYChangeJikuR As Single
        Dim lBytes As Integer
        Dim n1 As Integer
        Dim hBrush2 As Integer
        Dim hFont As Integer
        Dim hBrush1 As Integer
        Dim hFontOld As Integer
        Dim io20 As Integer
        Dim hPen As Integer
        Dim hRgn As Integer
        Dim udtZahyo() As POINTAPI
        Dim udtPoint As Point

        If Flag0 Then
            ' io20 keeps this first pen. Each SetLinePenStyle call below hands it back as the
            ' previous pen, and ResetLinePenStyle reselects it before deleting the temporary pen.
            hPen = SetPenStyle(cPenStyle.mm_PS_SOLID, 0.5 * CPrintPointToPixel, RGB(0, 0, 0))
            Dim hPenOrg As Integer = SelectObject(m_pHDC, hPen)
            io20 = hPen
            ' The plot is a square ViewField1 pixels wide, trimmed to a whole number of grid cells
            ' of tmpGrd pixels; ScaleXY is pixels per unit, since pitchXY units make one cell. For
            ' example, with 510.2 points of width at 600 dpi, (510.2 − 10) × 0.9 × 8.333 ≈ 3751.
            ' Grd 10 then gives 375-pixel cells and a 3750-pixel plot, and pitchXY 5 gives 75
            ' pixels per unit.
            ViewField1 = (ColMaxPoint - 10) * 0.9 * CPrintPointToPixel
            tmpGrd = Int(ViewField1 / Grd)
            ViewField1 = tmpGrd * Grd
            ScaleXY = tmpGrd / pitchXY
            Dim ViewField2 As Single = (m_PaperHeight - m_sTop - m_sBottom) / 25.4 * 72 * CPrintPointToPixel
            ' tmpXorg puts the plot 70% of the way into the spare width. tmpYorg is the plot's
            ' bottom edge, with the square centred vertically between the margins, so heights are
            ' subtracted from it.
            tmpXorg = m_sLeft / 25.4 * 72 * CPrintPointToPixel + (ColMaxPoint * CPrintPointToPixel - ViewField1) * 0.7
            tmpYorg = m_sTop / 25.4 * 72 * CPrintPointToPixel + (ViewField2 - ViewField1) / 2 + ViewField1
            '-------------------------------------------------------------------------------
            '斜面の塗りつぶし
            ReDim udtZahyo(NP + 1)
            hBrush2 = CreateSolidBrush(RGB(255, 250, 170))
            hBrush1 = SelectObject(m_pHDC, hBrush2)
            Dim rockr As Single '印刷倍率考慮
            Dim theta As Object
            Dim tr1 As Single
            Dim udtMoji As ZahyoDef
            Dim varxt As Object
            Dim txtLeft As Single
            Dim varY00 As Object
            Dim txtTop As Single
            ' Polygon vertices are points 1 to NP of X1/Y1. Then come the points below the last
            ' and the first of them on the plot's bottom edge, NP + 2 in all, so the region covers
            ' the area under the profile.
            For i = 1 To NP
                tmpX1 = tmpXorg + (X1(i) - SmallX) * ScaleXY
                tmpY1 = tmpYorg - (Y1(i) - SmallY) * ScaleXY
                udtZahyo(i - 1).XX = CInt(tmpX1)
                udtZahyo(i - 1).YY = CInt(tmpY1)
            Next i
            udtZahyo(NP).XX = CInt(tmpX1)
            udtZahyo(NP).YY = CInt(tmpYorg)
            tmpX1 = tmpXorg + (X1(1) - SmallX) * ScaleXY
            udtZahyo(NP + 1).XX = CInt(tmpX1)
            udtZahyo(NP + 1).YY = CInt(tmpYorg)
            hRgn = CreatePolygonRgn(udtZahyo, NP + 2, 1)
            PaintRgn(m_pHDC, hRgn)
            DeleteObject(hRgn)
            SelectObject(m_pHDC, hBrush1)
            DeleteObject(hBrush2)
            '-------------------------------------------------------------------------------
            'グリッド
            hPen = SetLinePenStyle(cPenStyle.mm_PS_SOLID, 0.5, GridColor, io20)
            ' Grd + 1 horizontal lines and Grd + 1 vertical lines, tmpGrd pixels apart, drawn in
            ' GridColor.
            For i = 0 To Grd
                MoveToEx(m_pHDC, CInt(tmpXorg), CInt(tmpYorg - tmpGrd * i), udtPoint)
                LineTo(m_pHDC, CInt(tmpXorg + ViewField1), CInt(tmpYorg - tmpGrd * i))
            Next i
            For i = 0 To Grd
                MoveToEx(m_pHDC, CInt(tmpXorg + tmpGrd * i), CInt(tmpYorg - ViewField1), udtPoint)
                LineTo(m_pHDC, CInt(tmpXorg + tmpGrd * i), CInt(tmpYorg))
            Next i
            ResetLinePenStyle(hPen, io20)
            ' Pixel offsets for placing grid labels: HX and HY for values below the plot, VX and
            ' VY for values to its left.
            udtMoji.HX = CInt(6 * CPrintPointToPixel)
            udtMoji.HY = CInt(7 * CPrintPointToPixel)
            udtMoji.VX = CInt(10 * CPrintPointToPixel)
            udtMoji.VY = CInt(5 * CPrintPointToPixel)
            n1 = 400
            tr1 = 9 * CPrintPointToPixel
            '-------------------------------------------------------------------------------
            'グラフ外の数値印字
            hFont = CreateFont(CInt(tr1), 0, 0, 0, n1, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
            hFontOld = SelectObject(m_pHDC, hFont)
            SetTextColor(m_pHDC, RGB(0, 0, 0))
            SetBkMode(m_pHDC, 1)
            ' Y-axis values shift further left as they gain digits (up to 9, 99, 999, or more), so
            ' they end close to the axis. TextOut gets the Shift_JIS byte count of the text as its
            ' length.
            For i = 0 To Grd
                txtTop = tmpYorg - tmpGrd * i - udtMoji.VY
                If SmallY + pitchXY * i <= 9 Then
                    txtLeft = tmpXorg - udtMoji.VX
                ElseIf SmallY + pitchXY * i <= 99 Then
                    txtLeft = tmpXorg - (udtMoji.VX + 5 * CPrintPointToPixel)
                ElseIf SmallY + pitchXY * i <= 999 Then
                    txtLeft = tmpXorg - (udtMoji.VX + 11 * CPrintPointToPixel)
                Else
                    txtLeft = tmpXorg - (udtMoji.VX + 17 * CPrintPointToPixel)
                End If
                lBytes = Encoding.GetEncoding("Shift_JIS").GetByteCount((SmallY + pitchXY * i).ToString)
                TextOut(m_pHDC, CInt(txtLeft), CInt(txtTop), (SmallY + pitchXY * i).ToString, lBytes)
            Next i
            For i = 0 To Grd
                txtLeft = tmpXorg + tmpGrd * i - udtMoji.HX
                txtTop = tmpYorg + udtMoji.HY
                lBytes = Encoding.GetEncoding("Shift_JIS").GetByteCount((SmallX + pitchXY * i).ToString)
                TextOut(m_pHDC, CInt(txtLeft), CInt(txtTop), (SmallX + pitchXY * i).ToString, lBytes)
            Next i
            SelectObject(m_pHDC, hFontOld)
            DeleteObject(hFont)
            '-------------------------------------------------------------------------------
            '斜面
            hPen = SetLinePenStyle(cPenStyle.mm_PS_SOLID, 0.5, RGB(0, 0, 0), io20)
            ' Draws the slope outline, then runs down to the bottom edge, back along it and up to
            ' the first point, closing the section.
            tmpX1 = tmpXorg + (X1(1) - SmallX) * ScaleXY
            tmpY1 = tmpYorg - (Y1(1) - SmallY) * ScaleXY
            MoveToEx(m_pHDC, CInt(tmpX1), CInt(tmpY1), udtPoint)
            For i = 1 To NP
                tmpX1 = tmpXorg + (X1(i) - SmallX) * ScaleXY
                tmpY1 = tmpYorg - (Y1(i) - SmallY) * ScaleXY
                LineTo(m_pHDC, CInt(tmpX1), CInt(tmpY1))
            Next i
            LineTo(m_pHDC, CInt(tmpX1), CInt(tmpYorg))
            utpXChangeJikuR = tmpXorg + (X1(1) - SmallX) * ScaleXY
            utpYChangeJikuR = tmpYorg - (Y1(1) - SmallY) * ScaleXY
            LineTo(m_pHDC, CInt(utpXChangeJikuR), CInt(tmpYorg))
            LineTo(m_pHDC, CInt(utpXChangeJikuR), CInt(utpYChangeJikuR))
            ResetLinePenStyle(hPen, io20)
            '落石開始位置
            varxt = Nothing : varY00 = Nothing
            ' Finds the segment of x() containing Xst, puts the start height on it, and moves the
            ' circle's centre one r away along the slope normal. The y used for the circle and the
            ' paths is plotted as H0 − y, so it grows downward, and subtracting fallH raises the
            ' start point.
            For i = 1 To NP - 1
                If CSng(Xst) >= x(i) And CSng(Xst) <= x(i + 1) Then
                    theta = Koubai(i)
                    Yst = y(i) + Math.Tan(theta) * (CSng(Xst) - x(i))
                    varxt = CSng(Xst) + r * Math.Sin(theta)
                    varY00 = CSng(Yst) - r * Math.Cos(theta)
                    Exit For
                End If
            Next
            varY00 -= fallH
            x00 = varxt
            y00 = varY00
            tmpX1 = tmpXorg + (x00 - SmallX) * ScaleXY
            tmpY1 = tmpYorg - (H0 - y00 - SmallY) * ScaleXY
            ' The circle's pixel radius rockr is r × ScaleXY. ExtFloodFill fills the circle only
            ' when that radius is at least 2 pixels.
            rockr = r * ScaleXY
            hPen = SetLinePenStyle(cPenStyle.mm_PS_SOLID, 0.5, RGB(255, 0, 0), io20)
            hBrush2 = CreateSolidBrush(RGB(255, 0, 0))
            hBrush1 = SelectObject(m_pHDC, hBrush2)
            Ellipse(m_pHDC, CInt(tmpX1 - rockr), CInt(tmpY1 - rockr), CInt(tmpX1 + rockr), CInt(tmpY1 + rockr))
            If rockr >= 2 Then ExtFloodFill(m_pHDC, CInt(tmpX1), CInt(tmpY1), RGB(255, 0, 0), 0)
            ResetLinePenStyle(hPen, io20)
            SelectObject(m_pHDC, hBrush1) : DeleteObject(hBrush2)
            '軌跡
            hPen = SetLinePenStyle(cPenStyle.mm_PS_SOLID, 0.5, DarkGreen, io20)
            ' Each path i from 1 to Ns is drawn as a polyline from the start point through its
            ' stored points 1 to IndexNum(i).
            For i = 1 To Ns
                tmpX1 = tmpXorg + (x00 - SmallX) * ScaleXY
                tmpY1 = tmpYorg - (H0 - y00 - SmallY) * ScaleXY
                MoveToEx(m_pHDC, CInt(tmpX1), CInt(tmpY1), udtPoint)
                j = 1
                Do
                    tmpX1 = tmpXorg + (XXa(i, j) - SmallX) * ScaleXY
                    tmpY1 = tmpYorg - (H0 - YYa(i, j) - SmallY) * ScaleXY
                    LineTo(m_pHDC, CInt(tmpX1), CInt(tmpY1))
                    j += 1
                Loop While j <> IndexNum(i) + 1
            Next i
            ResetLinePenStyle(hPen, io20)
            '到達点
            hPen = SetLinePenStyle(cPenStyle.mm_PS_SOLID, 3, RGB(255, 0, 0), io20)
            For i = 1 To Ns
                tmpX1 = tmpXorg + (XXa(i, IndexNum(i)) - SmallX) * ScaleXY
                tmpY1 = tmpYorg - (H0 - YYa(i, IndexNum(i)) - SmallY) * ScaleXY
                MoveToEx(m_pHDC, CInt(tmpX1), CInt(tmpY1), udtPoint)
                LineTo(m_pHDC, CInt(tmpX1), CInt(tmpY1))
            Next i
            ResetLinePenStyle(hPen, io20)
            ' Called with the sorted position i for each active position.
            For i = 1 To 3
                If FlagtestLine(tLineNO(i)) Then
                    Call 印刷用照査線表示(i, tmpXorg, tmpYorg, ViewField1, ScaleXY)
                End If
            Next
            ResetLinePenStyle(io20, hPenOrg)
        End If

    End Sub

    ''' <summary>
    ''' Draws one check line on the figure for sorted position tL. It draws a dotted blue vertical
    ''' through the plot at tXck(tL) and a solid blue segment from the slope point at angle LineTH
    ''' from the vertical. It adds three text lines (number, X, θ in degrees) in boxes to the left.
    ''' Per-position arrays are indexed by tL, per-line arrays through tLineNO(tL).
    ''' </summary>
    Private Sub 印刷用照査線表示(ByVal tL As Integer, ByVal tmpXorg As Single, ByVal tmpYorg As Single, ByVal tmpXY0max As Single, ByVal tmpScaleXY As Single)
        Dim sngMoji1BoxMinute As Single
        Dim DrawText As Integer
        Dim uFormat As Integer
        Dim CharWidth As Integer
        Dim hFont1 As Integer
        Dim hFontOld2 As Integer
        Dim hPenOld As Integer
        Dim hLine As Integer
        Dim C3YPH0 As Single
        Dim uttHeight As Integer
        Dim stmpMoji As String
        Dim sTmpZahyoX As String
        Dim sTmpZahyoY As String
        Dim rcText As RECTEx
        Dim rcText2 As RECTEx
        Dim uttWidth As Integer

        ' The segment's length is the h1 entry at the check X plus 2. The index is X / X1(NP) ×
        ' mp, truncated and clamped to the array's upper bound.
        Dim tmpJikuH As Integer = Int(tXck(tL) / X1(NP) * mp)
        If tmpJikuH > GetUbound(h1, 0) Then
            tmpJikuH = GetUbound(h1, 0)
        End If

        C3YPH0 = h1(tmpJikuH) + 2
        hLine = SetLinePenStyle(cPenStyle.mm_PS_DOT, 0.5, RGB(0, 0, 255), hPenOld)
        Dim vert1 As Integer
        Dim udtPoint As Point
        Dim fntSize As Single
        Dim tmpX As Single = tmpXorg + (tXck(tL) - SmallX) * tmpScaleXY
        MoveToEx(m_pHDC, CInt(tmpX), CInt(tmpYorg - tmpXY0max), udtPoint)
        LineTo(m_pHDC, CInt(tmpX), CInt(tmpYorg))
        ResetLinePenStyle(hLine, hPenOld)
        '斜面上点
        Dim tmpY As Single = tmpYorg - (H0 - tYck(tL) - SmallY) * tmpScaleXY
        Dim uttLeft As Single = tmpX
        Dim uttRight As Single
        Dim uttTop As Single = tmpY
        ' End of the segment: at angle θ from the vertical, x grows by length × sin θ and the
        ' screen y falls by length × cos θ.
        uttRight = tmpX + C3YPH0 * Math.Sin(LineTH(tLineNO(tL))) * tmpScaleXY
        Dim uttBottom As Single = tmpY - C3YPH0 * Math.Cos(LineTH(tLineNO(tL))) * tmpScaleXY
        hLine = SetLinePenStyle(cPenStyle.mm_PS_SOLID, 2, RGB(0, 0, 255), hPenOld)
        MoveToEx(m_pHDC, CInt(uttLeft), CInt(uttTop), udtPoint)
        LineTo(m_pHDC, CInt(uttRight), CInt(uttBottom))
        ResetLinePenStyle(hLine, hPenOld)

        'グラフィック文字出力
        stmpMoji = "NO." & tL.ToString
        sTmpZahyoX = "X=" & tXck(tL).ToString("##0.00")
        sTmpZahyoY = "θ=" & (LineTH(tLineNO(tL)) * 180 / 3.1415926532).ToString("##0.00")

        '枠サイズ
        uttWidth = CInt(35 * CPrintPointToPixel)
        uttHeight = CInt(10 * CPrintPointToPixel)

        sngMoji1BoxMinute = 5 * CPrintPointToPixel
        DrawText = -1
        CharWidth = 400
        fntSize = 9 * CPrintPointToPixel

        hFont1 = CreateFont(CInt(fntSize), 0, 0, 0, CharWidth, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ Ｐゴシック")
        hFontOld2 = SelectObject(m_pHDC, hFont1)
        SetTextColor(m_pHDC, RGB(0, 0, 0))
        SetBkMode(m_pHDC, 1)

        '1行目
        uttLeft = tmpX - (uttWidth + 3 * CPrintPointToPixel)
        uttTop = tmpY + 7 * CPrintPointToPixel
        uttRight = uttLeft + uttWidth
        uttBottom = uttTop + uttHeight
        SetRect(rcText2, CInt(uttLeft), CInt(uttTop), CInt(uttRight), CInt(uttBottom))

        '仮想印字 → 計算のため
        DrawTextExLong(m_pHDC, stmpMoji, DrawText, rcText, 11264, 0)
        '修正値計算(縦方向)
        vert1 = (rcText2.intBottom - rcText2.intTop - (rcText.intBottom - rcText.intTop)) / 2
        If vert1 > 0 Then OffsetRect(rcText2, 0, vert1)

        ' 10258 is the value DrawStringRight marks as right-aligned, so each label ends at its
        ' box's right edge, next to the line.
        uFormat = 10258
        DrawTextExLong(m_pHDC, stmpMoji, DrawText, rcText2, uFormat, 0)

        '2行目
        uttLeft = tmpX - (uttWidth + 3 * CPrintPointToPixel)
        uttTop = tmpY + 7 * CPrintPointToPixel + (uttHeight + 2 * CPrintPointToPixel)
        uttRight = uttLeft + uttWidth
        uttBottom = uttTop + uttHeight
        SetRect(rcText2, CInt(uttLeft), CInt(uttTop), CInt(uttRight), CInt(uttBottom))

        DrawTextExLong(m_pHDC, sTmpZahyoX, DrawText, rcText, 11264, 0)
        vert1 = (rcText2.intBottom - rcText2.intTop - (rcText.intBottom - rcText.intTop)) / 2
        If vert1 > 0 Then OffsetRect(rcText2, 0, vert1)

        uFormat = 10258
        DrawTextExLong(m_pHDC, sTmpZahyoX, DrawText, rcText2, uFormat, 0)

        '3行目
        uttLeft = tmpX - (uttWidth + 3 * CPrintPointToPixel)
        uttTop = tmpY + 7 * CPrintPointToPixel + 2 * (uttHeight + 2 * CPrintPointToPixel)
        uttRight = uttLeft + uttWidth
        uttBottom = uttTop + uttHeight
        SetRect(rcText2, CInt(uttLeft), CInt(uttTop), CInt(uttRight), CInt(uttBottom))

        '仮想印字 → 計算のため
        DrawTextExLong(m_pHDC, sTmpZahyoY, DrawText, rcText, 11264, 0)
        '修正値計算(縦方向)
        vert1 = (rcText2.intBottom - rcText2.intTop - (rcText.intBottom - rcText.intTop)) / 2
        If vert1 > 0 Then OffsetRect(rcText2, 0, vert1)

        uFormat = 10258
        DrawTextExLong(m_pHDC, sTmpZahyoY, DrawText, rcText2, uFormat, 0)

        SelectObject(m_pHDC, hFontOld2)
        DeleteObject(hFont1)
    End Sub

    ''' <summary>
    ''' Cover text, each line centred across the whole printable width from column 0 to ColMaxPoint.
    ''' It draws nothing when DoesPrint rejects the page.
    ''' </summary>
    Private Sub DrawPage1()

        If Not DoesPrint() Then
            Exit Sub
        End If

        'タイトル
        DrawStringCenter("落石数値シミュレーション計算", 12, "ＭＳ 明朝", 12, 0, ColMaxPoint)
        DrawStringCenter("「吉田らの手法」", 12, "ＭＳ 明朝", 15, 0, ColMaxPoint)
        DrawStringCenter("Evlatia.Net", 11, "ＭＳ 明朝", 19, 0, ColMaxPoint)
        DrawStringCenter("-Rockfall simulation study program for civil engineers-", 10, "ＭＳ 明朝", 22, 0, ColMaxPoint)

    End Sub

    ''' <summary>
    ''' Draws §1 to §4-2, ending with the slope shape table, which may run over several pages. It
    ''' returns False right after drawing a page, so the caller must call Page_Change and stop. It
    ''' returns True once all its pages are done or skipped. Row positions are replayed from point 1
    ''' on every walk, so each page always starts at the same point; drawing happens only on the
    ''' page that is not yet done.
    ''' </summary>
    Private Function DrawPage2(ByRef e As System.Drawing.Printing.PrintPageEventArgs) As Boolean
        ' These three Static values survive between calls and pages. tempNo repeats the last
        ' parameter number for rows without one. AllComment1 and AllComment2 first hold the split
        ' comment, then the last non-blank μ and Ck text, which blank cells repeat.
        Static tempNo As Integer = 0
        Static AllComment1 As String = ""
        Static AllComment2 As String = ""
        Dim i As Integer

        If Not m_FlagPrintDone(m_ArrayIndex) Then
            If DoesPrint() Then

                DrawStringLeft("落石数値シミュレーション計算", 11, "ＭＳ ゴシック", 1, 1 * colpitch)
                '一般事項
                DrawStringLeft("§1. 一般事項", 11, "ＭＳ ゴシック", 3, 1 * colpitch)
                DrawStringLeft("計算書名:", 11, "ＭＳ 明朝", 5, 5 * colpitch)
                DrawStringLeft("タイトル:", 11, "ＭＳ 明朝", 6, 5 * colpitch)
                DrawStringLeft("コメント:", 11, "ＭＳ 明朝", 7, 5 * colpitch)
                DrawStringLeft(strDataName, 11, "ＭＳ 明朝", 5, 16 * colpitch)
                DrawLine(6, 6, 14 * colpitch, 85 * colpitch, 0.3)
                DrawStringLeft(strTitle, 11, "ＭＳ 明朝", 6, 16 * colpitch)
                DrawLine(7, 7, 14 * colpitch, 85 * colpitch, 0.3)
                ' Comments of up to 60 bytes by GetLenB fit on one line. Longer ones are cut by
                ' fStrCut into a first line and the rest, and the rest is cut again, so at most
                ' two lines are printed.
                If GetLenB(strComment) <= 60 Then
                    DrawStringLeft(strComment, 11, "ＭＳ 明朝", 7, 16 * colpitch)
                    DrawLine(8, 8, 14 * colpitch, 85 * colpitch, 0.3)
                    DrawLine(9, 9, 14 * colpitch, 85 * colpitch, 0.3)
                Else
                    AllComment1 = fStrCut(strComment, 60)
                    DrawStringLeft(AllComment1, 11, "ＭＳ 明朝", 7, 16 * colpitch)
                    AllComment2 = strComment.Substring(AllComment1.Length)
                    If GetLenB(AllComment2) > 60 Then
                        AllComment2 = fStrCut(AllComment2, 60)
                    End If
                    DrawStringLeft(AllComment2, 11, "ＭＳ 明朝", 8, 16 * colpitch)
                    DrawLine(8, 8, 14 * colpitch, 85 * colpitch, 0.3)
                    DrawLine(9, 9, 14 * colpitch, 85 * colpitch, 0.3)
                End If
                '適用理論
                DrawStringLeft("§2. 適用理論", 11, "ＭＳ ゴシック", 10, 1 * colpitch)
                DrawStringLeft("「吉田らの手法」", 11, "ＭＳ 明朝", 12, 8 * colpitch)
                '適用文献
                DrawStringLeft("§3. 適用文献", 11, "ＭＳ ゴシック", 14, 1 * colpitch)
                DrawStringLeft("1) 「落石対策便覧」(平成29年12月、(社)日本道路協会)", 11, "ＭＳ 明朝", 16, 8 * colpitch)
                DrawStringLeft("2) 「落石対策便覧に関する参考資料」～落石シミュレーション手法の調査研究資料～", 11, "ＭＳ 明朝", 17, 8 * colpitch)
                DrawStringLeft("(平成14年4月、(社)日本道路協会)", 11, "ＭＳ 明朝", 18, 12 * colpitch)
                '計算条件
                DrawStringLeft("§4. 計算条件", 11, "ＭＳ ゴシック", 20, 1 * colpitch)

                DrawStringLeft("4-1.基本設定", 11, "ＭＳ ゴシック", 22, 4 * colpitch)
                DrawStringLeft("1) 最大飛び出し角", 11, "ＭＳ 明朝", 24, 8 * colpitch)
                DrawStringLeft("Φmax= " & MaxFlyAngle.ToString("##0.00") & " (°)", 11, "ＭＳ 明朝", 24, 50 * colpitch)
                DrawStringLeft("2) 停止限界速度", 11, "ＭＳ 明朝", 25, 8 * colpitch)
                DrawStringLeft("Vmin= " & VVmin.ToString("##0.000") & " (m/s)", 11, "ＭＳ 明朝", 25, 50 * colpitch)
                DrawStringLeft("3) 空気抵抗係数", 11, "ＭＳ 明朝", 26, 8 * colpitch)
                DrawStringLeft("αk= " & Ak.ToString("##0.000") & " (1/s)", 11, "ＭＳ 明朝", 26, 50 * colpitch)

                DrawStringLeft("4-2.地形条件", 11, "ＭＳ ゴシック", 28, 4 * colpitch)
                DrawStringLeft("1) 形状データ", 11, "ＭＳ 明朝", 30, 6 * colpitch)
                DrawLine(31, 31, 8 * colpitch, 98 * colpitch, 0.5)
                DrawLine(32, 32, 14 * colpitch, 38 * colpitch, 0.5)
                DrawLine(33, 33, 8 * colpitch, 98 * colpitch, 0.5)
                DrawStringCenter("座標", 11, "ＭＳ 明朝", 31.1, 8 * colpitch, 6 * colpitch)
                DrawStringCenter("NO", 11, "ＭＳ 明朝", 32, 8 * colpitch, 6 * colpitch)
                DrawStringCenter("地形変化点", 11, "ＭＳ 明朝", 31.1, 14 * colpitch, 24 * colpitch)
                DrawStringCenter("X", 11, "ＭＳ 明朝", 32, 14 * colpitch, 12 * colpitch)
                DrawStringCenter("Y", 11, "ＭＳ 明朝", 32, 26 * colpitch, 12 * colpitch)
                DrawStringCenter("等価摩擦", 11, "ＭＳ 明朝", 31.1, 38 * colpitch, 12 * colpitch)
                DrawStringCenter("係数μ", 11, "ＭＳ 明朝", 32, 38 * colpitch, 12 * colpitch)
                DrawStringCenter("斜面傾斜", 11, "ＭＳ 明朝", 31.1, 50 * colpitch, 12 * colpitch)
                DrawStringCenter("角θ(°)", 11, "ＭＳ 明朝", 32, 50 * colpitch, 12 * colpitch)
                DrawStringCenter("残存係数", 11, "ＭＳ 明朝", 31.1, 62 * colpitch, 12 * colpitch)
                DrawStringCenter("α", 11, "ＭＳ 明朝", 32, 62 * colpitch, 12 * colpitch)
                DrawStringCenter("抵抗係数", 11, "ＭＳ 明朝", 31.1, 74 * colpitch, 12 * colpitch)
                DrawStringCenter("Ck", 11, "ＭＳ 明朝", 32, 74 * colpitch, 12 * colpitch)
                DrawStringCenter("適用パラ", 11, "ＭＳ 明朝", 31.1, 86 * colpitch, 12 * colpitch)
                DrawStringCenter("メータNO", 11, "ＭＳ 明朝", 32, 86 * colpitch, 12 * colpitch)

            End If
        End If

        Dim dw As Single
        Dim dH As Single
        ' The header takes rows 31 to 33 on this page, so the first point goes on row 33 and rows
        ' up to 48 hold 16 points here. Continuation pages start the header at row 1 and hold
        ' points on rows 3 to 48, 46 per page. With 20 points, 16 go on this page and 4 on the
        ' next.
        startGyosu = 31
        Gyosu = 1
        tmpGyosu = startGyosu + Gyosu + 1

        For i = 1 To NP
            ' Overflow: on the page being drawn, the column rules run down to row 49, the bottom
            ' rule is drawn and False is returned. Otherwise the page is marked done or stepped
            ' over. Either way the next page gets a fresh header, drawn only if that page is the
            ' one being printed.
            If tmpGyosu > GyosuMax Then
                If Not m_FlagPrintDone(m_ArrayIndex) Then
                    If DoesPrint() Then
                        ''以下、罫線は残りを真下へ下ろす
                        DrawLine(startGyosu, 49, 8 * colpitch, 8 * colpitch, 0.5)
                        DrawLine(startGyosu, 49, 14 * colpitch, 14 * colpitch, 0.5)
                        DrawLine(startGyosu + 1, 49, 26 * colpitch, 26 * colpitch, 0.5)
                        DrawLine(startGyosu, 49, 38 * colpitch, 38 * colpitch, 0.5)
                        DrawLine(startGyosu, 49, 50 * colpitch, 50 * colpitch, 0.5)
                        DrawLine(startGyosu, 49, 62 * colpitch, 62 * colpitch, 0.5)
                        DrawLine(startGyosu, 49, 74 * colpitch, 74 * colpitch, 0.5)
                        DrawLine(startGyosu, 49, 86 * colpitch, 86 * colpitch, 0.5)
                        DrawLine(startGyosu, 49, 98 * colpitch, 98 * colpitch, 0.5)

                        ''以下、罫線は下線を引くのみ
                        DrawLine(49, 49, 8 * colpitch, 98 * colpitch, 0.5)
                        Return False
                    Else
                        m_FlagPrintDone(m_ArrayIndex) = True
                        ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
                        m_FlagPrintDone(m_ArrayIndex + 1) = False
                        m_ArrayIndex += 1
                    End If
                Else
                    m_ArrayIndex += 1
                End If
                startGyosu = 1
                Gyosu = 1
                tmpGyosu = startGyosu + Gyosu + 1

                ' The continuation header repeats the first page's header, moved up to rows 1 to
                ' 3.
                If Not m_FlagPrintDone(m_ArrayIndex) Then
                    If DoesPrint() Then
                        DrawLine(1, 1, 8 * colpitch, 98 * colpitch, 0.5)
                        DrawLine(2, 2, 14 * colpitch, 38 * colpitch, 0.5)
                        DrawLine(3, 3, 8 * colpitch, 98 * colpitch, 0.5)
                        DrawStringCenter("座標", 11, "ＭＳ 明朝", 1.1, 8 * colpitch, 6 * colpitch)
                        DrawStringCenter("NO", 11, "ＭＳ 明朝", 2, 8 * colpitch, 6 * colpitch)
                        DrawStringCenter("地形変化点", 11, "ＭＳ 明朝", 1.1, 14 * colpitch, 24 * colpitch)
                        DrawStringCenter("X", 11, "ＭＳ 明朝", 2, 14 * colpitch, 12 * colpitch)
                        DrawStringCenter("Y", 11, "ＭＳ 明朝", 2, 26 * colpitch, 12 * colpitch)
                        DrawStringCenter("等価摩擦", 11, "ＭＳ 明朝", 1.1, 38 * colpitch, 12 * colpitch)
                        DrawStringCenter("係数μ", 11, "ＭＳ 明朝", 2, 38 * colpitch, 12 * colpitch)
                        DrawStringCenter("斜面傾斜", 11, "ＭＳ 明朝", 1.1, 50 * colpitch, 12 * colpitch)
                        DrawStringCenter("角θ(°)", 11, "ＭＳ 明朝", 2, 50 * colpitch, 12 * colpitch)
                        DrawStringCenter("残存係数", 11, "ＭＳ 明朝", 1.1, 62 * colpitch, 12 * colpitch)
                        DrawStringCenter("α", 11, "ＭＳ 明朝", 2, 62 * colpitch, 12 * colpitch)
                        DrawStringCenter("抵抗係数", 11, "ＭＳ 明朝", 1.1, 74 * colpitch, 12 * colpitch)
                        DrawStringCenter("Ck", 11, "ＭＳ 明朝", 2, 74 * colpitch, 12 * colpitch)
                        DrawStringCenter("適用パラ", 11, "ＭＳ 明朝", 1.1, 86 * colpitch, 12 * colpitch)
                        DrawStringCenter("メータNO", 11, "ＭＳ 明朝", 2, 86 * colpitch, 12 * colpitch)

                    End If
                End If
            End If

            If Not m_FlagPrintDone(m_ArrayIndex) Then
                If DoesPrint() Then
                    DrawStringCenter(i.ToString, 11, "ＭＳ 明朝", tmpGyosu, 8 * colpitch, 6 * colpitch)
                    DrawStringRight(strXYShape(i, 1), 11, "ＭＳ 明朝", tmpGyosu, 26 * colpitch)
                    DrawStringRight(strXYShape(i, 2), 11, "ＭＳ 明朝", tmpGyosu, 38 * colpitch)
                End If

                ' The last point has no segment after it, so its segment columns get asterisks,
                ' and the loop ends after counting its row.
                If i = NP Then
                    If DoesPrint() Then
                        DrawStringRight("*****", 11, "ＭＳ 明朝", tmpGyosu, 50 * colpitch)
                        DrawStringRight("*****", 11, "ＭＳ 明朝", tmpGyosu, 62 * colpitch)
                        DrawStringRight("*****", 11, "ＭＳ 明朝", tmpGyosu, 74 * colpitch)
                        DrawStringRight("*****", 11, "ＭＳ 明朝", tmpGyosu, 86 * colpitch)
                        DrawStringCenter("*****", 11, "ＭＳ 明朝", tmpGyosu, 86 * colpitch, 12 * colpitch)
                    End If
                    Gyosu += 1
                    tmpGyosu = startGyosu + Gyosu + 1
                    Exit For 'For i = 1 To NP
                End If

                If DoesPrint() Then

                    ' Koubai(i) is the segment's slope in radians; the table shows it in degrees.
                    dH = Koubai(i)
                    dw = dH * 180 / 3.1415926532
                    DrawStringRight(dw.ToString("##0.0000"), 11, "ＭＳ 明朝", tmpGyosu, 62 * colpitch)

                    ' With Opt12 the residual coefficient is α = √(1 − μ / tan θ) and Ck = a·α +
                    ' b, with a = AA1 and b = BB2 as on the calculation page. When μ ≥ tan θ or
                    ' the slope is flat, α shows 0 and Ck shows b. For μ = 0.35 on a 45° segment,
                    ' α = √0.65 ≈ 0.806.
                    If Opt12 Then
                        If strMu(i) <> "" Then
                            AllComment1 = strMu(i)
                            DrawStringRight(strMu(i), 11, "ＭＳ 明朝", tmpGyosu, 50 * colpitch)
                        Else
                            DrawStringRight(AllComment1, 11, "ＭＳ 明朝", tmpGyosu, 50 * colpitch)
                        End If
                        If Val(AllComment1) < Math.Tan(dH) And Not dH = 0 Then
                            dw = Math.Sqrt(1 - Val(AllComment1) / Math.Tan(dH))
                            DrawStringRight(dw.ToString("##0.000"), 11, "ＭＳ 明朝", tmpGyosu, 74 * colpitch)
                            dw = AA1 * Math.Sqrt(1 - Val(AllComment1) / Math.Tan(dH)) + BB2
                            DrawStringRight(dw.ToString("##0.000"), 11, "ＭＳ 明朝", tmpGyosu, 86 * colpitch)
                        Else
                            dw = 0.0!
                            DrawStringRight(dw.ToString("##0.000"), 11, "ＭＳ 明朝", tmpGyosu, 74 * colpitch)
                            dw = BB2
                            DrawStringRight(dw.ToString("##0.000"), 11, "ＭＳ 明朝", tmpGyosu, 86 * colpitch)
                        End If
                    Else
                        DrawStringRight("-----", 11, "ＭＳ 明朝", tmpGyosu, 50 * colpitch)
                        DrawStringRight("-----", 11, "ＭＳ 明朝", tmpGyosu, 74 * colpitch)
                        ' Direct input shows dashes for μ and α and takes Ck from strCL, repeating
                        ' the last non-blank value for blank cells.
                        If strCL(i) <> "" Then
                            AllComment2 = strCL(i)
                            DrawStringRight(strCL(i), 11, "ＭＳ 明朝", tmpGyosu, 86 * colpitch)
                        Else
                            DrawStringRight(AllComment2, 11, "ＭＳ 明朝", tmpGyosu, 86 * colpitch)
                        End If
                    End If
                    ' CmbIndex −1 or an empty parameter name keeps the previous number. Otherwise
                    ' the number shown is CmbIndex + 1, the entry named ParaName(CmbIndex + 2),
                    ' which matches the parameter table's numbering.
                    If CmbIndex(i) <> -1 Then
                        If ParaName(CmbIndex(i) + 2) <> "" Then
                            tempNo = CmbIndex(i) + 1
                            DrawStringCenter((CmbIndex(i) + 1).ToString, 11, "ＭＳ 明朝", tmpGyosu, 86 * colpitch, 12 * colpitch)
                        Else
                            DrawStringCenter(tempNo.ToString, 11, "ＭＳ 明朝", tmpGyosu, 86 * colpitch, 12 * colpitch)
                        End If
                    Else
                        DrawStringCenter(tempNo.ToString, 11, "ＭＳ 明朝", tmpGyosu, 86 * colpitch, 12 * colpitch)
                    End If
                End If
            End If

            ' The row counter advances for every point, including on pages that are only being
            ' stepped over, so the page breaks fall at the same points on every walk.
            Gyosu += 1
            tmpGyosu = startGyosu + Gyosu + 1

        Next i

        ' Closes the table after the last point. On the page being drawn, the rules end at the
        ' next free row and False makes the caller finish the page. Otherwise the page is marked
        ' done or stepped over, and True lets PrintPreview continue.
        If Not m_FlagPrintDone(m_ArrayIndex) Then
            If DoesPrint() Then
                ''以下、罫線は残りを真下へ下ろす
                DrawLine(startGyosu, tmpGyosu, 8 * colpitch, 8 * colpitch, 0.5)
                DrawLine(startGyosu, tmpGyosu, 14 * colpitch, 14 * colpitch, 0.5)
                DrawLine(startGyosu + 1, tmpGyosu, 26 * colpitch, 26 * colpitch, 0.5)
                DrawLine(startGyosu, tmpGyosu, 38 * colpitch, 38 * colpitch, 0.5)
                DrawLine(startGyosu, tmpGyosu, 50 * colpitch, 50 * colpitch, 0.5)
                DrawLine(startGyosu, tmpGyosu, 62 * colpitch, 62 * colpitch, 0.5)
                DrawLine(startGyosu, tmpGyosu, 74 * colpitch, 74 * colpitch, 0.5)
                DrawLine(startGyosu, tmpGyosu, 86 * colpitch, 86 * colpitch, 0.5)
                DrawLine(startGyosu, tmpGyosu, 98 * colpitch, 98 * colpitch, 0.5)

                ''以下、罫線は下線を引くのみ
                DrawLine(tmpGyosu, tmpGyosu, 8 * colpitch, 98 * colpitch, 0.5)
                Return False
            Else
                m_FlagPrintDone(m_ArrayIndex) = True
                ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
                m_FlagPrintDone(m_ArrayIndex + 1) = False
                m_ArrayIndex += 1
                Return True
            End If
        Else
            m_ArrayIndex += 1
            Return True
        End If

    End Function

    ''' <summary>
    ''' Draws §8-2: three charts side by side, each with fall height running down the chart, against
    ''' jump height, speed and energy. Each frame is 27 column units wide and 23 rows tall from row
    ''' 11, with left edges at 6, 39.8 and 73.6 (27 plus a 6.8 gap). Axis labels step by QHV every
    ''' 2.3 rows and by QDV, QVV or QEV every 5.4 columns. When FlagDrawQ is set, the plotted points
    ''' and the α = 0.4 to 1.0 reference lines are added.
    ''' </summary>
    Private Sub DrawSlopeProperty()
        '******************************************************************************
        ' 斜面特性グラフ計算書印字
        '******************************************************************************

        Dim uRowDiv(3) As Single
        Dim uColMargin As Single
        Dim XD As Single
        Dim i3 As Integer
        Dim i4 As Integer
        Dim 投げ上げX(4) As Single

        DrawString("8-2.斜面特性グラフ", 11, "ＭＳ ゴシック", 3, 4 * colpitch, RGB(0, 0, 0))

        Dim uYMargin As Single = 12
        uRowDiv(1) = 6
        uRowDiv(2) = uRowDiv(1) + 27 + 6.8
        uRowDiv(3) = uRowDiv(2) + 27 + 6.8
        uColMargin = 5.4
        Dim uRowSpan As Single = 2.3
        DrawLineEx(uYMargin - 1, uYMargin - 1, uRowDiv(1) * colpitch, (uRowDiv(1) + 27) * colpitch, cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        DrawLineEx(uYMargin + 23 - 1, uYMargin + 23 - 1, uRowDiv(1) * colpitch, (uRowDiv(1) + 27) * colpitch, cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        DrawLineEx(uYMargin - 1, uYMargin + 23 - 1, uRowDiv(1) * colpitch, uRowDiv(1) * colpitch, cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        DrawLineEx(uYMargin - 1, uYMargin + 23 - 1, (uRowDiv(1) + 27) * colpitch, (uRowDiv(1) + 27) * colpitch, cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        DrawLineEx(uYMargin - 1, uYMargin - 1, uRowDiv(2) * colpitch, (uRowDiv(2) + 27) * colpitch, cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        DrawLineEx(uYMargin + 23 - 1, uYMargin + 23 - 1, uRowDiv(2) * colpitch, (uRowDiv(2) + 27) * colpitch, cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        DrawLineEx(uYMargin - 1, uYMargin + 23 - 1, uRowDiv(2) * colpitch, uRowDiv(2) * colpitch, cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        DrawLineEx(uYMargin - 1, uYMargin + 23 - 1, (uRowDiv(2) + 27) * colpitch, (uRowDiv(2) + 27) * colpitch, cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        DrawLineEx(uYMargin - 1, uYMargin - 1, uRowDiv(3) * colpitch, (uRowDiv(3) + 27) * colpitch, cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        DrawLineEx(uYMargin + 23 - 1, uYMargin + 23 - 1, uRowDiv(3) * colpitch, (uRowDiv(3) + 27) * colpitch, cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        DrawLineEx(uYMargin - 1, uYMargin + 23 - 1, uRowDiv(3) * colpitch, uRowDiv(3) * colpitch, cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))
        DrawLineEx(uYMargin - 1, uYMargin + 23 - 1, (uRowDiv(3) + 27) * colpitch, (uRowDiv(3) + 27) * colpitch, cPenStyle.mm_PS_SOLID, 1, RGB(0, 0, 0))

        ' 斜面特性計算 runs only when Flag0 is set, and before any axis label is drawn.
        If Flag0 Then Call 斜面特性計算() 'グラフ描画
        For i3 = 0 To 10
            Call 印刷用ZahyoY(QHV * i3, i3, uRowDiv(1), uYMargin + i3 * uRowSpan - 0.5)
            Call 印刷用ZahyoY(QHV * i3, i3, uRowDiv(2), uYMargin + i3 * uRowSpan - 0.5)
            Call 印刷用ZahyoY(QHV * i3, i3, uRowDiv(3), uYMargin + i3 * uRowSpan - 0.5)
        Next i3
        For i3 = 0 To 5
            Call 印刷用ZahyoX(QDV * i3, uRowDiv(1) + uColMargin * i3, uYMargin - 1)
            Call 印刷用ZahyoX(QVV * i3, uRowDiv(2) + uColMargin * i3, uYMargin - 1)
            Call 印刷用ZahyoX(QEV * i3, uRowDiv(3) + uColMargin * i3, uYMargin - 1)
        Next i3
        DrawString("H - h", 11, "ＭＳ 明朝", uYMargin - 5, (uRowDiv(1) + 10.8) * colpitch, RGB(0, 0, 0))
        DrawString("H - V", 11, "ＭＳ 明朝", uYMargin - 5, (uRowDiv(2) + 10.8) * colpitch, RGB(0, 0, 0))
        DrawString("H - Q", 11, "ＭＳ 明朝", uYMargin - 5, (uRowDiv(3) + 10.8) * colpitch, RGB(0, 0, 0))
        For i3 = 1 To 3
            DrawString("落", 10, "ＭＳ 明朝", uYMargin + 6, (uRowDiv(i3) - 5.3) * colpitch, RGB(0, 0, 0))
            DrawString("下", 10, "ＭＳ 明朝", uYMargin + 6.7, (uRowDiv(i3) - 5.3) * colpitch, RGB(0, 0, 0))
            DrawString("高", 10, "ＭＳ 明朝", uYMargin + 7.4, (uRowDiv(i3) - 5.3) * colpitch, RGB(0, 0, 0))
            DrawString("H", 10, "ＭＳ 明朝", uYMargin + 8.1, (uRowDiv(i3) - 4.8) * colpitch, RGB(0, 0, 0))
            DrawString("(m)", 10, "ＭＳ 明朝", uYMargin + 8.8, (uRowDiv(i3) - 5.8) * colpitch, RGB(0, 0, 0))
        Next i3
        DrawString("h(跳躍量)m", 10, "ＭＳ 明朝", uYMargin - 3.2, (uRowDiv(1) + 8.5) * colpitch, RGB(0, 0, 0))
        DrawString("V(線速度)m/s", 10, "ＭＳ 明朝", uYMargin - 3.2, (uRowDiv(2) + 7.6) * colpitch, RGB(0, 0, 0))
        DrawString("Q(エネルギー)KJ", 10, "ＭＳ 明朝", uYMargin - 3.2, (uRowDiv(3) + 5.8) * colpitch, RGB(0, 0, 0))

        For i3 = 1 To 3
            For i4 = 1 To 4
                DrawLineEx(uYMargin - 1, uYMargin + 23 - 1, (uRowDiv(i3) + uColMargin * i4) * colpitch, (uRowDiv(i3) + uColMargin * i4) * colpitch, cPenStyle.mm_PS_DOT, -1, RGB(0, 0, 0))
            Next i4
        Next i3
        For i3 = 1 To 3
            For i4 = 1 To 9
                DrawLineEx(uYMargin + uRowSpan * i4 - 1, uYMargin + uRowSpan * i4 - 1, uRowDiv(i3) * colpitch, (uRowDiv(i3) + 27) * colpitch, cPenStyle.mm_PS_DOT, -1, RGB(0, 0, 0))
            Next i4
        Next i3

        'プロット点・理論線描画
        If FlagDrawQ Then
            Dim msX As Single
            Dim y9 As Single
            Dim StudentsT As Single
            Dim XX2 As Single
            Dim uDoubleX As Single
            Dim XD2 As Single
            Dim uDoubleY As Single
            Dim EN As Single = 2

            ' Chart scales: ten steps of QHV fill 23 rows, and five steps of the horizontal
            ' quantity fill 27 units. XD = QHV / 70 makes each reference curve 700 short pieces
            ' from 0 to 10 × QHV. With QHV = 5 the height axis runs to 50 at 0.46 rows per unit,
            ' in steps of about 0.0714.
            scaQH = 23 / (QHV * 10)
            scaQD = 27 / (QDV * 5)
            scaQV = 27 / (QVV * 5)
            scaQE = 27 / (QEV * 5)
            XD = QHV / 70
            i3 = 0
            ' The body runs before the test, so point 0 is always plotted; the loop stops once i3
            ' reaches PNum.
            Do
                y9 = QD(i3) * scaQD
                XX2 = QH(i3) * scaQH
                Call DrawDot(uYMargin + XX2 - 1, (uRowDiv(1) + y9) * colpitch, EN, RGB(0, 0, 0))
                i3 += 1
            Loop While i3 < PNum
            i3 = 0
            Do
                y9 = QV(i3) * scaQV
                XX2 = QH(i3) * scaQH
                Call DrawDot(uYMargin + XX2 - 1, (uRowDiv(2) + y9) * colpitch, EN, RGB(0, 0, 0))
                i3 += 1
            Loop While i3 < PNum
            msX = 0
            ' Reference speeds V = α√(2gH), with 19.6 = 2 × 9.8, for α = 0.4, 0.6, 0.8 and 1.0.
            ' The last piece's x is kept in 投げ上げX to place each α label at the chart's bottom. For
            ' H = 10 and α = 1, V = √196 = 14.
            Do
                uDoubleX = msX * scaQH
                uDoubleY = 0.4 * Math.Sqrt(19.6 * msX) * scaQV
                msX += XD
                XD2 = msX * scaQH
                StudentsT = 0.4 * Math.Sqrt(19.6 * msX) * scaQV
                Call DrawLineEx(uYMargin + uDoubleX - 1, uYMargin + XD2 - 1, (uRowDiv(2) + uDoubleY) * colpitch, (uRowDiv(2) + StudentsT) * colpitch, cPenStyle.mm_PS_SOLID, 0.5, RGB(0, 0, 255))
            Loop While Not msX >= QHV * 10
            投げ上げX(1) = StudentsT
            msX = 0
            Do
                uDoubleX = msX * scaQH
                uDoubleY = 0.6 * Math.Sqrt(19.6 * msX) * scaQV
                msX += XD
                XD2 = msX * scaQH
                StudentsT = 0.6 * Math.Sqrt(19.6 * msX) * scaQV
                Call DrawLineEx(uYMargin + uDoubleX - 1, uYMargin + XD2 - 1, (uRowDiv(2) + uDoubleY) * colpitch, (uRowDiv(2) + StudentsT) * colpitch, cPenStyle.mm_PS_SOLID, 0.5, RGB(0, 0, 255))
            Loop While Not msX >= QHV * 10
            投げ上げX(2) = StudentsT
            msX = 0
            Do
                uDoubleX = msX * scaQH
                uDoubleY = 0.8 * Math.Sqrt(19.6 * msX) * scaQV
                msX += XD
                XD2 = msX * scaQH
                StudentsT = 0.8 * Math.Sqrt(19.6 * msX) * scaQV
                Call DrawLineEx(uYMargin + uDoubleX - 1, uYMargin + XD2 - 1, (uRowDiv(2) + uDoubleY) * colpitch, (uRowDiv(2) + StudentsT) * colpitch, cPenStyle.mm_PS_SOLID, 0.5, RGB(0, 0, 255))
            Loop While Not msX >= QHV * 10
            投げ上げX(3) = StudentsT
            msX = 0
            Do
                uDoubleX = msX * scaQH
                uDoubleY = Math.Sqrt(19.6 * msX) * scaQV
                msX += XD
                XD2 = msX * scaQH
                StudentsT = Math.Sqrt(19.6 * msX) * scaQV
                Call DrawLineEx(uYMargin + uDoubleX - 1, uYMargin + XD2 - 1, (uRowDiv(2) + uDoubleY) * colpitch, (uRowDiv(2) + StudentsT) * colpitch, cPenStyle.mm_PS_SOLID, 0.5, RGB(0, 0, 255))
            Loop While Not msX >= QHV * 10
            投げ上げX(4) = StudentsT

            ' Labels sit alternately 0.1 and 0.6 rows below the frame, staggering neighbouring α
            ' labels.
            DrawString("α=0.4", 9, "ＭＳ 明朝", uYMargin + 23 + 0.1 - 1, (uRowDiv(2) + 投げ上げX(1) - 2) * colpitch, RGB(0, 0, 0))
            DrawString("α=0.6", 9, "ＭＳ 明朝", uYMargin + 23 + 0.6 - 1, (uRowDiv(2) + 投げ上げX(2) - 2) * colpitch, RGB(0, 0, 0))
            DrawString("α=0.8", 9, "ＭＳ 明朝", uYMargin + 23 + 0.1 - 1, (uRowDiv(2) + 投げ上げX(3) - 2) * colpitch, RGB(0, 0, 0))
            DrawString("α=1.0", 9, "ＭＳ 明朝", uYMargin + 23 + 0.6 - 1, (uRowDiv(2) + 投げ上げX(4) - 2) * colpitch, RGB(0, 0, 0))
            ' The formula label is placed at H = 2 × QHV, beside the α = 1 curve.
            msX = 2.0 * QHV
            uDoubleX = msX * scaQH
            uDoubleY = Math.Sqrt(19.6 * msX) * scaQV
            DrawString("V=α√(2gH)", 11, "ＭＳ 明朝", uYMargin + uDoubleX - 1, (uRowDiv(2) + uDoubleY + 2) * colpitch, RGB(0, 0, 0))
            i3 = 0
            Do
                y9 = QE(i3) * scaQE
                XX2 = QH(i3) * scaQH
                Call DrawDot(uYMargin + XX2 - 1, (uRowDiv(3) + y9) * colpitch, EN, RGB(0, 0, 0))
                i3 += 1
            Loop While i3 < PNum
            ' Reference energies Q = α·RockM·9.8·H, straight lines through the origin. For RockM =
            ' 2 and H = 10, α = 1 gives 196.
            msX = 0
            Do
                uDoubleX = msX * scaQH
                uDoubleY = 0.4 * RockM * 9.8 * msX * scaQE
                msX += XD
                XD2 = msX * scaQH
                StudentsT = 0.4 * RockM * 9.8 * msX * scaQE
                Call DrawLineEx(uYMargin + uDoubleX - 1, uYMargin + XD2 - 1, (uRowDiv(3) + uDoubleY) * colpitch, (uRowDiv(3) + StudentsT) * colpitch, cPenStyle.mm_PS_SOLID, 0.5, RGB(255, 0, 0))
            Loop While Not msX >= QHV * 10
            投げ上げX(1) = StudentsT
            msX = 0
            Do
                uDoubleX = msX * scaQH
                uDoubleY = 0.6 * RockM * 9.8 * msX * scaQE
                msX += XD
                XD2 = msX * scaQH
                StudentsT = 0.6 * RockM * 9.8 * msX * scaQE
                Call DrawLineEx(uYMargin + uDoubleX - 1, uYMargin + XD2 - 1, (uRowDiv(3) + uDoubleY) * colpitch, (uRowDiv(3) + StudentsT) * colpitch, cPenStyle.mm_PS_SOLID, 0.5, RGB(255, 0, 0))
            Loop While Not msX >= QHV * 10
            投げ上げX(2) = StudentsT
            msX = 0
            Do
                uDoubleX = msX * scaQH
                uDoubleY = 0.8 * RockM * 9.8 * msX * scaQE
                msX += XD
                XD2 = msX * scaQH
                StudentsT = 0.8 * RockM * 9.8 * msX * scaQE
                Call DrawLineEx(uYMargin + uDoubleX - 1, uYMargin + XD2 - 1, (uRowDiv(3) + uDoubleY) * colpitch, (uRowDiv(3) + StudentsT) * colpitch, cPenStyle.mm_PS_SOLID, 0.5, RGB(255, 0, 0))
            Loop While Not msX >= QHV * 10
            投げ上げX(3) = StudentsT
            msX = 0
            Do
                uDoubleX = msX * scaQH
                uDoubleY = RockM * 9.8 * msX * scaQE
                msX += XD
                XD2 = msX * scaQH
                StudentsT = RockM * 9.8 * msX * scaQE
                Call DrawLineEx(uYMargin + uDoubleX - 1, uYMargin + XD2 - 1, (uRowDiv(3) + uDoubleY) * colpitch, (uRowDiv(3) + StudentsT) * colpitch, cPenStyle.mm_PS_SOLID, 0.5, RGB(255, 0, 0))
            Loop While Not msX >= QHV * 10
            投げ上げX(4) = StudentsT

            DrawString("α=0.4", 9, "ＭＳ 明朝", uYMargin + 23 + 0.1 - 1, (uRowDiv(3) + 投げ上げX(1) - 2) * colpitch, RGB(0, 0, 0))
            DrawString("α=0.6", 9, "ＭＳ 明朝", uYMargin + 23 + 0.6 - 1, (uRowDiv(3) + 投げ上げX(2) - 2) * colpitch, RGB(0, 0, 0))
            DrawString("α=0.8", 9, "ＭＳ 明朝", uYMargin + 23 + 0.1 - 1, (uRowDiv(3) + 投げ上げX(3) - 2) * colpitch, RGB(0, 0, 0))
            DrawString("α=1.0", 9, "ＭＳ 明朝", uYMargin + 23 + 0.6 - 1, (uRowDiv(3) + 投げ上げX(4) - 2) * colpitch, RGB(0, 0, 0))

            msX = 2.0 * QHV
            uDoubleX = msX * scaQH
            uDoubleY = RockM * 9.8 * msX * scaQE
            DrawString("Q=αwH", 11, "ＭＳ 明朝", uYMargin + uDoubleX - 1, (uRowDiv(3) + uDoubleY + 4) * colpitch, RGB(0, 0, 0))

        End If

    End Sub

    '*******************************************************************************
    'モジュール名  : DrawStringCenter
    '機能          : 文字出力（Center）
    '引数          : strText...表示する文字
    '                dblFontPoint...表示する文字サイズ
    '                strFontName...表示する文字フォント
    '                Row...行位置
    '                ColStartPoint...指定矩形の開始点（左端）
    '                ColWidth...指定矩形の開始点からの幅
    '*******************************************************************************
    Public Sub DrawStringCenter(ByVal strText As String, ByVal dblFontPoint As Single, ByVal strFontName As String, ByVal Row As Single, ByVal ColStartPoint As Single, ByVal ColWidth As Single)
        ' Text goes in a box one row high, from Row × rowpitch to (Row + 1) × rowpitch, between
        ' ColStartPoint and ColStartPoint + ColWidth. Both ends are offset by the left margin in
        ' points and scaled to pixels. The first DrawTextEx call, marked below as a trial print
        ' for measuring, leaves the text's extent in rcText. Half the difference in heights then
        ' moves the box down when positive, so the text sits in the middle of the row.
        Dim DrawText As Integer
        Dim CharWidth As Integer
        Dim CharWidthReplace As Integer = 400
        Dim hFont As Integer
        Dim hFontOld As Integer
        Dim rcText As RECTEx
        Dim rcText2 As RECTEx
        Dim uDoubleVertex As Integer
        Dim uttLeft1 As Single
        Dim uttTop1 As Single
        Dim uttRight1 As Single
        Dim uttBottom1 As Single

        '利用文字列サイズ設定
        Dim fntSize As Single = dblFontPoint * CPrintPointToPixel

        '利用フォント設定
        hFont = CreateFont(CInt(fntSize), 0, 0, 0, CharWidthReplace, 0, 0, 0, 1, 0, 0, 0, 0, strFontName)
        ' The font is selected only for this call; the old font is put back and the new one
        ' deleted before returning.
        hFontOld = SelectObject(m_pHDC, hFont)

        '文字色・背景透過モードを設定
        SetTextColor(m_pHDC, RGB(0, 0, 0))
        SetBkMode(m_pHDC, 1)

        '描画位置の設定
        uttLeft1 = (m_sLeft / 25.4 * 72 + ColStartPoint) * CPrintPointToPixel
        ' For example, at 600 dpi with a 15 mm top margin, row 12.5 starts at (42.52 + 177.5) ×
        ' 8.333 ≈ 1834 pixels.
        uttTop1 = (m_sTop / 25.4 * 72 + Row * rowpitch) * CPrintPointToPixel
        uttRight1 = (m_sLeft / 25.4 * 72 + (ColStartPoint + ColWidth)) * CPrintPointToPixel
        uttBottom1 = (m_sTop / 25.4 * 72 + (Row * rowpitch + rowpitch)) * CPrintPointToPixel

        SetRect(rcText2, CInt(uttLeft1), CInt(uttTop1), CInt(uttRight1), CInt(uttBottom1))

        '仮想印字 → 計算のため
        DrawText = -1
        DrawTextExLong(m_pHDC, strText, DrawText, rcText, 11264, 0)

        '修正値計算(縦方向)
        uDoubleVertex = (rcText2.intBottom - rcText2.intTop - (rcText.intBottom - rcText.intTop)) / 2
        ' The halved difference is stored in an Integer, so half pixels round. A band 30 pixels
        ' taller than the text moves it down 15; text taller than the band is left where it is.
        If uDoubleVertex > 0 Then
            OffsetRect(rcText2, 0, uDoubleVertex)
        End If

        CharWidth = 10257 '中央揃え
        DrawTextExLong(m_pHDC, strText, DrawText, rcText2, CharWidth, 0)

        'フォントを戻す
        SelectObject(m_pHDC, hFontOld)
        DeleteObject(hFont)

    End Sub

    '*******************************************************************************
    'モジュール名  : DrawStringCenter
    '機能          : 文字出力（Center・色指定）
    '引数          : strText...表示する文字
    '                dblFontPoint...表示する文字サイズ
    '                strFontName...表示する文字フォント
    '                Row...行位置
    '                ColStartPoint...指定矩形の開始点（左端）
    '                ColWidth...指定矩形の開始点からの幅
    '                clrColor...カラー
    '*******************************************************************************
    Public Sub DrawStringCenter(ByVal strText As String, ByVal dblFontPoint As Single, ByVal strFontName As String, ByVal Row As Single, ByVal ColStartPoint As Single, ByVal ColWidth As Single, ByVal clrColor As Integer)
        ' Same as the routine above, but with the text colour taken from clrColor; 体験版印字 uses it
        ' for the red watermark.
        Dim DrawText As Integer
        Dim CharWidth As Integer
        Dim CharWidthReplace As Integer = 400
        Dim hFont As Integer
        Dim hFontOld As Integer
        Dim rcText As RECTEx
        Dim rcText2 As RECTEx
        Dim uDoubleVertex As Integer
        Dim uttLeft1 As Single
        Dim uttTop1 As Single
        Dim uttRight1 As Single
        Dim uttBottom1 As Single

        '利用文字列サイズ設定
        Dim fntSize As Single = dblFontPoint * CPrintPointToPixel

        '利用フォント設定
        hFont = CreateFont(CInt(fntSize), 0, 0, 0, CharWidthReplace, 0, 0, 0, 1, 0, 0, 0, 0, strFontName)
        hFontOld = SelectObject(m_pHDC, hFont)

        SetTextColor(m_pHDC, clrColor)
        SetBkMode(m_pHDC, 1)

        '描画位置の設定
        uttLeft1 = (m_sLeft / 25.4 * 72 + ColStartPoint) * CPrintPointToPixel
        uttTop1 = (m_sTop / 25.4 * 72 + Row * rowpitch) * CPrintPointToPixel
        uttRight1 = (m_sLeft / 25.4 * 72 + (ColStartPoint + ColWidth)) * CPrintPointToPixel
        uttBottom1 = (m_sTop / 25.4 * 72 + (Row * rowpitch + rowpitch)) * CPrintPointToPixel

        SetRect(rcText2, CInt(uttLeft1), CInt(uttTop1), CInt(uttRight1), CInt(uttBottom1))

        '仮想印字 → 計算のため
        DrawText = -1
        DrawTextExLong(m_pHDC, strText, DrawText, rcText, 11264, 0)

        '修正値計算(縦方向)
        uDoubleVertex = (rcText2.intBottom - rcText2.intTop - (rcText.intBottom - rcText.intTop)) / 2
        If uDoubleVertex > 0 Then
            OffsetRect(rcText2, 0, uDoubleVertex)
        End If

        CharWidth = 10257 '中央揃え
        DrawTextExLong(m_pHDC, strText, DrawText, rcText2, CharWidth, 0)

        'フォントを戻す
        SelectObject(m_pHDC, hFontOld)
        DeleteObject(hFont)

    End Sub

    ''' <summary>
    ''' Left-aligned text in a box from ColPoint to the printable right edge ColMaxPoint, rather
    ''' than to a column. Vertical centring and font handling work as in DrawStringCenter.
    ''' </summary>
    Public Sub DrawStringLeft(ByVal strText As String, _
           ByVal dblFontPoint As Single, _
           ByVal strFontName As String, _
           ByVal Row As Single, _
           ByVal ColPoint As Single)

        Dim DrawText As Integer
        Dim CharWidth As Integer
        Dim CharWidthReplace As Integer = 400
        Dim hFont As Integer
        Dim hFontOld As Integer
        Dim rcText As RECTEx
        Dim rcText2 As RECTEx
        Dim uDoubleVertex As Integer
        Dim uttLeft1 As Single
        Dim uttTop1 As Single
        Dim uttRight1 As Single
        Dim uttBottom1 As Single

        '利用文字列サイズ設定
        Dim fntSize As Single = dblFontPoint * CPrintPointToPixel

        '利用フォント設定
        hFont = CreateFont(CInt(fntSize), 0, 0, 0, CharWidthReplace, 0, 0, 0, 1, 0, 0, 0, 0, strFontName)
        hFontOld = SelectObject(m_pHDC, hFont)

        SetTextColor(m_pHDC, RGB(0, 0, 0))
        SetBkMode(m_pHDC, 1)

        '描画位置の設定
        uttLeft1 = (m_sLeft / 25.4 * 72 + ColPoint) * CPrintPointToPixel
        uttTop1 = (m_sTop / 25.4 * 72 + Row * rowpitch) * CPrintPointToPixel
        uttRight1 = (m_sLeft / 25.4 * 72 + ColMaxPoint) * CPrintPointToPixel
        uttBottom1 = (m_sTop / 25.4 * 72 + (Row * rowpitch + rowpitch)) * CPrintPointToPixel

        SetRect(rcText2, CInt(uttLeft1), CInt(uttTop1), CInt(uttRight1), CInt(uttBottom1))

        '仮想印字 → 計算のため
        DrawText = -1
        DrawTextExLong(m_pHDC, strText, DrawText, rcText, 11264, 0)

        '修正値計算(縦方向)
        uDoubleVertex = (rcText2.intBottom - rcText2.intTop - (rcText.intBottom - rcText.intTop)) / 2
        If uDoubleVertex > 0 Then
            OffsetRect(rcText2, 0, uDoubleVertex)
        End If

        CharWidth = 10256 '左揃え
        DrawTextExLong(m_pHDC, strText, DrawText, rcText2, CharWidth, 0)

        'フォントを戻す
        SelectObject(m_pHDC, hFontOld)
        DeleteObject(hFont)

    End Sub

    ''' <summary>
    ''' Right-aligned text in a box from the left margin to ColPoint. The 5 is subtracted after the
    ''' pixel conversion, so the text ends 5 device pixels short of the rule at ColPoint at any
    ''' resolution. Vertical centring works as in DrawStringCenter.
    ''' </summary>
    Private Sub DrawStringRight(ByVal strText As String, ByVal dblFontPoint As Single, ByVal strFontName As String, ByVal Row As Single, ByVal ColPoint As Single)
        Dim DrawText As Integer
        Dim CharWidth As Integer
        Dim CharWidthReplace As Integer = 400
        Dim hFont As Integer
        Dim hFontOld As Integer
        Dim rcText As RECTEx
        Dim rcText2 As RECTEx
        Dim uDoubleVertex As Integer
        Dim uttLeft1 As Single
        Dim uttTop1 As Single
        Dim uttRight1 As Single
        Dim uttBottom1 As Single

        '利用文字列サイズ設定
        Dim fntSize As Single = dblFontPoint * CPrintPointToPixel

        '利用フォント設定
        hFont = CreateFont(CInt(fntSize), 0, 0, 0, CharWidthReplace, 0, 0, 0, 1, 0, 0, 0, 0, strFontName)
        hFontOld = SelectObject(m_pHDC, hFont)
        SetTextColor(m_pHDC, RGB(0, 0, 0))
        SetBkMode(m_pHDC, 1)

        '描画位置の設定
        uttLeft1 = m_sLeft / 25.4 * 72 * CPrintPointToPixel
        uttTop1 = (m_sTop / 25.4 * 72 + Row * rowpitch) * CPrintPointToPixel
        uttRight1 = (m_sLeft / 25.4 * 72 + ColPoint) * CPrintPointToPixel - 5
        uttBottom1 = (m_sTop / 25.4 * 72 + (Row * rowpitch + rowpitch)) * CPrintPointToPixel

        SetRect(rcText2, CInt(uttLeft1), CInt(uttTop1), CInt(uttRight1), CInt(uttBottom1))

        '仮想印字 → 計算のため
        DrawText = -1
        DrawTextExLong(m_pHDC, strText, DrawText, rcText, 11264, 0)

        '修正値計算(縦方向)
        uDoubleVertex = (rcText2.intBottom - rcText2.intTop - (rcText.intBottom - rcText.intTop)) / 2
        If uDoubleVertex > 0 Then
            OffsetRect(rcText2, 0, uDoubleVertex)
        End If

        CharWidth = 10258 '右揃え
        DrawTextExLong(m_pHDC, strText, DrawText, rcText2, CharWidth, 0)

        'フォントを戻す
        SelectObject(m_pHDC, hFontOld)
        DeleteObject(hFont)

    End Sub

    ''' <summary>
    ''' Draws text with TextOut at the top-left of the row band, without measuring or centring. It
    ''' uses clrColor and weight 700 when FontBold is set, else 400. The length passed is the
    ''' Shift_JIS byte count, so full-width characters count two each.
    ''' </summary>
    Public Sub DrawString( _
    ByVal strText As String, _
    ByVal dblFontPoint As Single, _
    ByVal strFontName As String, _
    ByVal Row As Single, _
    ByVal ColPoint As Single, _
    ByVal clrColor As Integer, _
    Optional ByVal FontBold As Boolean = False)

        Dim CharWidth As Integer
        Dim FontBoldSet As Integer

        If FontBold Then
            FontBoldSet = 700
        Else
            FontBoldSet = 400
        End If

        Dim hFont As Integer
        Dim hFontOld As Integer

        '利用文字列サイズ設定
        Dim fntSize As Single = dblFontPoint * CPrintPointToPixel

        '利用フォント設定
        hFont = CreateFont(CInt(fntSize), 0, 0, 0, FontBoldSet, 0, 0, 0, 1, 0, 0, 0, 0, strFontName)
        hFontOld = SelectObject(m_pHDC, hFont)

        SetTextColor(m_pHDC, clrColor)
        SetBkMode(m_pHDC, 1)

        '描画位置の設定
        Dim uttLeft As Single = (m_sLeft / 25.4 * 72 + ColPoint) * CPrintPointToPixel
        Dim uttTop As Single = (m_sTop / 25.4 * 72 + Row * rowpitch) * CPrintPointToPixel

        '文字列を実際に印刷
        CharWidth = Encoding.GetEncoding("Shift_JIS").GetByteCount(strText)

        TextOut(m_pHDC, CInt(uttLeft), CInt(uttTop), strText, CharWidth)

        'フォントを戻す
        SelectObject(m_pHDC, hFontOld)
        DeleteObject(hFont)

    End Sub

    ''' <summary>
    ''' Draws one straight rule between two grid points with a solid black pen dblWeight points
    ''' wide, converted to pixels. Rows are measured at the top of their band and columns in points.
    ''' Equal rows give a horizontal rule, equal columns a vertical one, and the pen is created and
    ''' deleted within the call.
    ''' </summary>
    Public Sub DrawLine(ByVal RowStart As Single, _
                        ByVal RowEnd As Single, _
                        ByVal ColStartPoint As Single, _
                        ByVal ColEndPoint As Single, _
                        ByVal dblWeight As Single)

        Dim hPenOld As Integer
        Dim hPen As Integer = SetPenStyle(cPenStyle.mm_PS_SOLID, dblWeight * CPrintPointToPixel, RGB(0, 0, 0))
        hPenOld = SelectObject(m_pHDC, hPen)

        '描画位置の設定
        Dim udtPoint As Point
        Dim uttLeft1 As Single = (m_sLeft / 25.4 * 72 + ColStartPoint) * CPrintPointToPixel
        Dim uttCrB As Single
        Dim uttTop1 As Single = (m_sTop / 25.4 * 72 + RowStart * rowpitch) * CPrintPointToPixel
        uttCrB = (m_sLeft / 25.4 * 72 + ColEndPoint) * CPrintPointToPixel
        Dim uttCrC As Single = (m_sTop / 25.4 * 72 + RowEnd * rowpitch) * CPrintPointToPixel

        MoveToEx(m_pHDC, CInt(uttLeft1), CInt(uttTop1), udtPoint)
        LineTo(m_pHDC, CInt(uttCrB), CInt(uttCrC))

        SelectObject(m_pHDC, hPenOld)
        DeleteObject(hPen)

    End Sub

    ''' <summary>
    ''' Like DrawLine but with a chosen style and colour. A weight of −1 uses SetPenStyle with width
    ''' 1 and restores the old pen directly. Any other weight goes through SetLinePenStyle, which
    ''' scales the width by the point factor, and is undone with ResetLinePenStyle.
    ''' </summary>
    Public Sub DrawLineEx(ByVal RowStart As Single, _
                        ByVal RowEnd As Single, _
                        ByVal ColStartPoint As Single, _
                        ByVal ColEndPoint As Single, _
                        ByVal LineStyle As cPenStyle, _
                        ByVal dblWeight As Single, _
                        ByVal clrColor As Integer)

        Dim hPenOld As Integer
        Dim hPen As Integer

        If Not dblWeight = -1 Then
            hPen = SetLinePenStyle(LineStyle, dblWeight, clrColor, hPenOld)
        Else
            hPen = SetPenStyle(LineStyle, 1, clrColor)
            hPenOld = SelectObject(m_pHDC, hPen)
        End If

        '描画位置の設定
        Dim udtPoint As Point
        Dim uttLeft1 As Single = (m_sLeft / 25.4 * 72 + ColStartPoint) * CPrintPointToPixel
        Dim uttCrB As Single
        Dim uttTop1 As Single = (m_sTop / 25.4 * 72 + RowStart * rowpitch) * CPrintPointToPixel
        uttCrB = (m_sLeft / 25.4 * 72 + ColEndPoint) * CPrintPointToPixel
        Dim uttCrC As Single = (m_sTop / 25.4 * 72 + RowEnd * rowpitch) * CPrintPointToPixel

        MoveToEx(m_pHDC, CInt(uttLeft1), CInt(uttTop1), udtPoint)
        LineTo(m_pHDC, CInt(uttCrB), CInt(uttCrC))

        If Not dblWeight = -1 Then
            ResetLinePenStyle(hPen, hPenOld)
        Else
            SelectObject(m_pHDC, hPenOld)
            DeleteObject(hPen)
        End If

    End Sub

    ''' <summary>
    ''' Sets the device context's current position at a grid point without drawing. DrawLineTo then
    ''' draws from there with whatever pen the caller has selected.
    ''' </summary>
    Public Sub DrawMoveToEx(ByVal RowStart As Single, _
                            ByVal ColStartPoint As Single)

        Dim udtPoint As Point

        '描画位置の設定
        Dim uttLeft1 As Single = (m_sLeft / 25.4 * 72 + ColStartPoint) * CPrintPointToPixel
        Dim uttTop1 As Single = (m_sTop / 25.4 * 72 + RowStart * rowpitch) * CPrintPointToPixel

        MoveToEx(m_pHDC, CInt(uttLeft1), CInt(uttTop1), udtPoint)

    End Sub

    ''' <summary>
    ''' Draws from the current position to a grid point and leaves that point as the new current
    ''' position, so several calls make a connected polyline.
    ''' </summary>
    Public Sub DrawLineTo(ByVal Row As Single, _
                          ByVal ColPoint As Single)

        '描画位置の設定
        Dim uttCrB As Single = (m_sLeft / 25.4 * 72 + ColPoint) * CPrintPointToPixel
        Dim uttCrC As Single = (m_sTop / 25.4 * 72 + Row * rowpitch) * CPrintPointToPixel

        LineTo(m_pHDC, CInt(uttCrB), CInt(uttCrC))
    End Sub

    ''' <summary>
    ''' Creates a pen, selects it into m_pHDC and returns it, handing the previously selected pen
    ''' back through hOldPen; the caller must later pass both to ResetLinePenStyle. Solid and null
    ''' styles use CreatePen. Other styles use a geometric ExtCreatePen with a solid brush. The
    ''' width is dblWeight points in pixels, so 0.5 at 600 dpi is CInt(4.17) = 4.
    ''' </summary>
    Public Function SetLinePenStyle(ByVal LineStyle As cPenStyle, _
                                   ByVal dblWeight As Single, _
                                   ByVal clrColor As Integer, _
                                   ByRef hOldPen As Integer) As Integer

        If LineStyle = cPenStyle.mm_PS_SOLID Or LineStyle = cPenStyle.mm_PS_NULL Then
            SetLinePenStyle = CreatePen(LineStyle, CInt(dblWeight * CPrintPointToPixel), clrColor)

        Else
            Dim LogBrsh As LOGBRUSH
            With LogBrsh
                .lbStyle = 0
                .lbColor = clrColor
                .lbHatch = 0
            End With

            'PS_GEOMETRIC Or 線種 Or PS_ENDCAP_SQUARE Or PS_JOIN_BEVEL
            SetLinePenStyle = ExtCreatePenInt(65536 Or LineStyle Or 256 Or 4096, _
                                              CInt(dblWeight * CPrintPointToPixel), _
                                              LogBrsh, _
                                              0, _
                                              0)

            ' If ExtCreatePen fails, the width-1 CreatePen fallback still gives a pen in the right
            ' colour, though without the scaled width.
            If SetLinePenStyle = 0 Then
                SetLinePenStyle = CreatePen(LineStyle, 1, clrColor)
            End If
        End If

        hOldPen = SelectObject(m_pHDC, SetLinePenStyle)

    End Function

    ''' <summary>
    ''' Reselects the old pen before deleting the new one, since GDI does not delete a pen that is
    ''' still selected into a device context.
    ''' </summary>
    Public Sub ResetLinePenStyle(ByVal hPen As Integer, ByVal hOldPen As Integer)
        SelectObject(m_pHDC, hOldPen)
        DeleteObject(hPen)
    End Sub

    ''' <summary>
    ''' Fills the rectangle between two grid points with FillColor and outlines it with a 0.5-point
    ''' black pen, then puts back the previous brush and pen.
    ''' </summary>
    Public Sub DrawBox(ByVal RowStart As Double, ByVal RowEnd As Double, ByVal ColStartPoint As Double, _
                       ByVal ColEndPoint As Double, ByVal FillColor As Integer)

        Dim hBrush1 As Integer = CreateSolidBrush(FillColor)
        Dim hBrush2 As Integer = SelectObject(m_pHDC, hBrush1)
        Dim hPenOld As Integer
        Dim hPen As Integer = SetPenStyle(cPenStyle.mm_PS_SOLID, 0.5 * CPrintPointToPixel, RGB(0, 0, 0))
        hPenOld = SelectObject(m_pHDC, hPen)

        '描画位置の設定
        Dim uttLeft1 As Single = (m_sLeft / 25.4 * 72 + ColStartPoint) * CPrintPointToPixel
        Dim uttCrB As Single
        Dim uttTop1 As Single = (m_sTop / 25.4 * 72 + RowStart * rowpitch) * CPrintPointToPixel
        uttCrB = (m_sLeft / 25.4 * 72 + ColEndPoint) * CPrintPointToPixel
        Dim uttCrC As Single = (m_sTop / 25.4 * 72 + RowEnd * rowpitch) * CPrintPointToPixel

        RectangleEx(m_pHDC, CInt(uttLeft1), CInt(uttTop1), CInt(uttCrB), CInt(uttCrC))
        SelectObject(m_pHDC, hBrush2)
        DeleteObject(hBrush1)
        SelectObject(m_pHDC, hPenOld) : DeleteObject(hPen)

    End Sub

    ''' <summary>
    ''' Marks a point as a round dot: a zero-length line drawn with a FillColor pen 5 points wide,
    ''' so the pen width sets the dot's size.
    ''' </summary>
    Public Sub DrawCircle(ByVal Row As Double, _
    ByVal ColPoint As Double, _
    ByVal r As Double, _
    ByVal FillColor As Integer)

        Dim hPenOld As Integer
        Dim hPen As Integer = SetPenStyle(cPenStyle.mm_PS_SOLID, 5 * CPrintPointToPixel, FillColor)
        hPenOld = SelectObject(m_pHDC, hPen)

        Dim udtPoint As Point
        Dim uttLeft1 As Single = (m_sLeft / 25.4 * 72 + ColPoint) * CPrintPointToPixel
        Dim uttTop1 As Single = (m_sTop / 25.4 * 72 + Row * rowpitch) * CPrintPointToPixel

        MoveToEx(m_pHDC, CInt(uttLeft1), CInt(uttTop1), udtPoint)
        LineTo(m_pHDC, CInt(uttLeft1), CInt(uttTop1))
        SelectObject(m_pHDC, hPenOld) : DeleteObject(hPen)

    End Sub

    ''' <summary>
    ''' Same zero-length-line dot with a 2-point pen; DrawSlopeProperty uses it for the chart
    ''' points.
    ''' </summary>
    Public Sub DrawDot(ByVal Row As Double, _
        ByVal ColPoint As Double, _
        ByVal r As Double, _
        ByVal FillColor As Integer)

        Dim hPenOld As Integer
        Dim hPen As Integer = SetPenStyle(cPenStyle.mm_PS_SOLID, 2 * CPrintPointToPixel, FillColor)
        hPenOld = SelectObject(m_pHDC, hPen)

        Dim udtPoint As Point
        Dim uttLeft1 As Single = (m_sLeft / 25.4 * 72 + ColPoint) * CPrintPointToPixel
        Dim uttTop1 As Single = (m_sTop / 25.4 * 72 + Row * rowpitch) * CPrintPointToPixel

        MoveToEx(m_pHDC, CInt(uttLeft1), CInt(uttTop1), udtPoint)
        LineTo(m_pHDC, CInt(uttLeft1), CInt(uttTop1))
        SelectObject(m_pHDC, hPenOld) : DeleteObject(hPen)

    End Sub
#End Region
#End Region

#Region " マーカー描画 "

    ''' <summary>
    ''' Draws a filled square 4 points on a side in FillColor, with its top-left corner on the grid
    ''' point and outlined in the same colour.
    ''' </summary>
    Public Sub DrawMarkerBox(ByVal Row As Double, _
                             ByVal ColPoint As Double, _
                             ByVal FillColor As Integer)

        Dim hBrush1 As Integer
        Dim hBrush2 As Integer
        Dim hPenOld As Integer
        Dim hPen As Integer = SetPenStyle(cPenStyle.mm_PS_SOLID, 0.5 * CPrintPointToPixel, FillColor)
        hPenOld = SelectObject(m_pHDC, hPen)

        hBrush1 = CreateSolidBrush(FillColor)
        hBrush2 = SelectObject(m_pHDC, hBrush1)

        '描画位置の設定
        Dim uttLeft1 As Single = (m_sLeft / 25.4 * 72 + ColPoint) * CPrintPointToPixel
        Dim uttLeft2 As Single
        Dim uttTop1 As Single = (m_sTop / 25.4 * 72 + Row * rowpitch) * CPrintPointToPixel

        uttLeft2 = uttLeft1 + 4 * CPrintPointToPixel
        Dim uttTop2 As Single = uttTop1 + 4 * CPrintPointToPixel

        RectangleEx(m_pHDC, CInt(uttLeft1), CInt(uttTop1), CInt(uttLeft2), CInt(uttTop2))
        SelectObject(m_pHDC, hBrush2)
        DeleteObject(hBrush1)

        SelectObject(m_pHDC, hPenOld)
        DeleteObject(hPen)

    End Sub

#End Region

    ''' <summary>
    ''' Stamps a large red 体験版 across columns 5 to 100 on rows 11 and 36 when FlagPassWord is not
    ''' set. Page_Change calls it for every finished page, and PrintPreview calls it for the last
    ''' one.
    ''' </summary>
    Public Sub 体験版印字()

        If Not FlagPassWord Then
            DrawStringCenter("体験版", 90, "ＭＳ 明朝", 11, 5 * colpitch, 95 * colpitch, RGB(255, 0, 0))
            DrawStringCenter("体験版", 90, "ＭＳ 明朝", 36, 5 * colpitch, 95 * colpitch, RGB(255, 0, 0))
        End If

    End Sub

    ''' <summary>
    ''' Draws one check point's table, one row per path: the header on rows 5 to 7 of the current
    ''' page, then the rows from 印刷用照査点計算 in MM_Preview mode, which breaks to new pages itself.
    ''' Returns False when that routine has just filled a page. Returns True once the table has
    ''' ended, after closing its rules on the page being drawn or marking that page done. It never
    ''' calls Page_Change; the caller does.
    ''' </summary>
    Private Function 照査点データ一覧表示(ByVal tempNO As Integer, ByRef e As System.Drawing.Printing.PrintPageEventArgs) As Boolean
        startGyosu = 5

        If Not m_FlagPrintDone(m_ArrayIndex) Then
            If DoesPrint() Then
                DrawLine(5, 5, 5 * colpitch, 102 * colpitch, 0.5)
                DrawLine(7, 7, 5 * colpitch, 102 * colpitch, 0.5)
                DrawStringCenter("NO", 11, "ＭＳ 明朝", 5, 5 * colpitch, 6 * colpitch)
                DrawStringCenter("照査線との交点", 11, "ＭＳ 明朝", 5.1, 11 * colpitch, 13 * colpitch)
                DrawStringCenter("X'(m)", 11, "ＭＳ 明朝", 6, 11 * colpitch, 13 * colpitch)
                DrawStringCenter("到達距離", 11, "ＭＳ 明朝", 5.1, 24 * colpitch, 13 * colpitch)
                DrawStringCenter("Lx(m)", 11, "ＭＳ 明朝", 6, 24 * colpitch, 13 * colpitch)
                DrawStringCenter("跳躍高", 11, "ＭＳ 明朝", 5.1, 37 * colpitch, 13 * colpitch)
                DrawStringCenter("H(m)", 11, "ＭＳ 明朝", 6, 37 * colpitch, 13 * colpitch)
                DrawStringCenter("跳躍量", 11, "ＭＳ 明朝", 5.1, 50 * colpitch, 13 * colpitch)
                DrawStringCenter("h(m)", 11, "ＭＳ 明朝", 6, 50 * colpitch, 13 * colpitch)
                DrawStringCenter("線速度", 11, "ＭＳ 明朝", 5.1, 63 * colpitch, 13 * colpitch)
                DrawStringCenter("V(m/s)", 11, "ＭＳ 明朝", 6, 63 * colpitch, 13 * colpitch)
                DrawStringCenter("エネルギー", 11, "ＭＳ 明朝", 5.1, 76 * colpitch, 13 * colpitch)
                DrawStringCenter("E(KJ)", 11, "ＭＳ 明朝", 6, 76 * colpitch, 13 * colpitch)
                DrawStringCenter("通過角度", 11, "ＭＳ 明朝", 5.1, 89 * colpitch, 13 * colpitch)
                DrawStringCenter("β(°)", 11, "ＭＳ 明朝", 6, 89 * colpitch, 13 * colpitch)
            End If
        End If

        Gyosu = 1
        tmpGyosu = startGyosu + Gyosu + 1

        ' On a False return, the page just filled still needs Page_Change, which PrintPreview
        ' performs.
        If Not 印刷用照査点計算(tempNO, tXck(tempNO), OutPutSelect.MM_Preview, e) Then Return False

        ' Unlike DrawPage2, no branch here advances the index. PrintPreview finishes or steps past
        ' this last table page itself.
        If Not m_FlagPrintDone(m_ArrayIndex) Then
            If DoesPrint() Then
                ''以下、罫線は残りを真下へ下ろす
                DrawLine(startGyosu, tmpGyosu, 5 * colpitch, 5 * colpitch, 0.5)
                DrawLine(startGyosu, tmpGyosu, 11 * colpitch, 11 * colpitch, 0.5)
                DrawLine(startGyosu, tmpGyosu, 24 * colpitch, 24 * colpitch, 0.5)
                DrawLine(startGyosu, tmpGyosu, 37 * colpitch, 37 * colpitch, 0.5)
                DrawLine(startGyosu, tmpGyosu, 50 * colpitch, 50 * colpitch, 0.5)
                DrawLine(startGyosu, tmpGyosu, 63 * colpitch, 63 * colpitch, 0.5)
                DrawLine(startGyosu, tmpGyosu, 76 * colpitch, 76 * colpitch, 0.5)
                DrawLine(startGyosu, tmpGyosu, 89 * colpitch, 89 * colpitch, 0.5)
                DrawLine(startGyosu, tmpGyosu, 102 * colpitch, 102 * colpitch, 0.5)
                ''以下、罫線は下線を引くのみ
                DrawLine(tmpGyosu, tmpGyosu, 5 * colpitch, 102 * colpitch, 0.5)
            Else
                m_FlagPrintDone(m_ArrayIndex) = True
                ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
                m_FlagPrintDone(m_ArrayIndex + 1) = False
            End If
            Return True

        End If

        Return True

    End Function

    ''' <summary>
    ''' 照査点計算
    ''' </summary>
    ''' <param name="tempNO">照査点番号</param>
    ''' <param name="tempXck">照査点X座標</param>
    ''' <param name="CP">一覧表にて呼び出された場合 MM_Preview、照査点分析にて呼び出された場合 MM_Print</param>
    ''' <param name="e">印刷用引数e</param>
    ''' <returns></returns>
    ''' <remarks>照査点データ一覧表示と照査点分析の両方で利用。</remarks>
    Private Function 印刷用照査点計算(ByVal tempNO As Integer, _
                                 ByVal tempXck As Single, _
                                 ByVal CP As OutPutSelect, _
                                 ByRef e As System.Drawing.Printing.PrintPageEventArgs) As Boolean
        '==============================================================================
        '照査線データ計算
        '     入  力  変  数  tempNo...照査点番号
        '                      tempXck..照査点X座標
        '==============================================================================
        If emTrialCalcExcludeIndex >= m_ArrayIndex Then
            ' A table finished on an earlier call is passed over without recomputing. m_ArrayIndex
            ' jumps by its page count minus one, and the caller's step past the done last page
            ' adds the last one. A table on pages 5 to 7 has emCnt1 = 3 and
            ' emTrialCalcExcludeIndex = 7, so the walk goes from 5 to 7 here and on to 8 in
            ' PrintPreview.
            Select Case tempNO
                Case 1
                    m_ArrayIndex += emCnt1 - 1
                Case 2
                    m_ArrayIndex += emCnt2 - 1
                Case 3
                    m_ArrayIndex += emCnt3 - 1
            End Select
            Return True
        End If

        ' A check X before x00 or beyond the last X1 point gives no rows and zero sample counts.
        If tempXck < x00 Or tempXck > X1(NP) Then
            DataNum = 0
            FNs = 0
            Return True
        End If

        Dim msYcp As Single
        Dim D As Single
        Dim i As Integer
        Dim NoC As Integer
        Dim NoF1 As Integer
        Dim NoF2 As Integer
        Dim j As Integer
        Dim ip As Integer
        Dim NoF As Integer
        Dim [NoT] As Integer
        Dim NOB As Integer
        Dim NoY As Integer
        Dim msD As Single
        Dim nop As Integer
        Dim msE As Single
        Dim NoX As Integer
        ' SmkVal is the line's angle from the vertical. Points on the check line satisfy X =
        ' tempXck − tan(SmkVal) × (Y − tmpYsp), the test applied to every path below.
        Dim SmkVal As Single = LineTH(tLineNO(tempNO))
        Dim msA As Single
        Dim tmpYsp As Single
        Dim tmpTan_1 As Single
        Dim msX As Single
        Dim msV As Single
        Dim NoDiv As Single
        Dim dA As Single

        '２−１．突き当たり点の検索
        For i = 1 To NP - 1
            ' Finds the segment NoX of x() holding the check X and interpolates y there; a
            ' vertical segment takes its first point's y.
            If tempXck >= x(i) And tempXck <= x(i + 1) Then
                If x(i + 1) <> x(i) Then
                    tmpYsp = y(i) + (tempXck - x(i)) * (y(i + 1) - y(i)) / (x(i + 1) - x(i))
                Else
                    tmpYsp = y(i)
                End If
                NoX = i
                Exit For
            End If
        Next i
        '２−２．与えられた勾配をもつ直線と軌跡の交点の検索
        NoF1 = 1
        NoF2 = 1
        MotionState(1) = 0
        MotionState(2) = 0
        MotionState(3) = 0
        ' NoDiv is the fraction of a path at which the previous path crossed the line. It starts
        ' at 0.1 and seeds the search for the next path.
        NoDiv = 0.1
        For NoC = 1 To Ns
            D = 0
            msD = r
            ' Only paths whose final point lies on or beyond the check line get a crossing. For
            ' the rest D stays 0, which the row output treats as no crossing.
            If XXa(NoC, IndexNum(NoC)) >= tempXck - Math.Tan(SmkVal) * (YYa(NoC, IndexNum(NoC)) - tmpYsp) Then

                '到達距離に近い値の検索
                NoY = Int(IndexNum(NoC) * NoDiv)
                ' The search guesses the crossing index by proportion. After skipping points
                ' within 1 of x00, it takes j × (tempXck − x00) / (XXa(j) − x00), where x reaches
                ' tempXck if x grows evenly with the index. For j = 40 at x00 + 20 and a check 50
                ' past x00, the guess is 100. The guess is refined once, and when the two
                ' estimates fall on either side of the check X, their midpoint is used.
                j = NoY
                Do While XXa(NoC, j) <= x00 + 1
                    j += 1
                Loop
                [NoT] = CInt(Int(j * (tempXck - x00) / (XXa(NoC, j) - x00)))
                If [NoT] < IndexNum(NoC) Then
                    j = [NoT]
                    Do While XXa(NoC, j) <= x00 + 1
                        j += 1
                    Loop
                    NOB = CInt(Int(j * (tempXck - x00) / (XXa(NoC, j) - x00)))
                    If NOB >= IndexNum(NoC) Then
                        [NoT] = IndexNum(NoC)
                        NOB = [NoT]
                    End If
                Else
                    [NoT] = IndexNum(NoC)
                    NOB = NoY
                End If

                If (XXa(NoC, [NoT]) - tempXck) * (XXa(NoC, NOB) - tempXck) >= 0 Then
                    NoF = NOB
                Else
                    NoF = Int(([NoT] + NOB) / 2)
                End If

                '勾配を持つ直線と軌跡の交点の手前の点の検出
                nop = NoF
                ' Steps back from the guess to the last point still before the line, stopping at
                ' index 0. It then steps forward to the first segment that crosses the line; ip is
                ' that segment's first point.
                Do
                    If XXa(NoC, nop) < tempXck - Math.Tan(SmkVal) * (YYa(NoC, nop) - tmpYsp) Then
                        Exit Do
                    End If
                    nop -= 1
                Loop While nop <> 0
                '交点が存在する線分の検出と交点の計算
                j = nop
                Do
                    If XXa(NoC, j) <= tempXck - Math.Tan(SmkVal) * (YYa(NoC, j) - tmpYsp) And _
                        XXa(NoC, j + 1) > tempXck - Math.Tan(SmkVal) * (YYa(NoC, j + 1) - tmpYsp) Then
                        ip = j
                        ' The line is given by two of its points, (tempXck, tmpYsp) and the point
                        ' one unit further in y. SIP2 is called with 1 and then with 2 on the same
                        ' segments, and the results are used as the crossing's x (tmpTan_1) and y
                        ' (D).
                        tmpTan_1 = SIP2(tempXck, tmpYsp, _
                             tempXck - Math.Tan(SmkVal), _
                             tmpYsp + 1, _
                             XXa(NoC, ip), YYa(NoC, ip), _
                             XXa(NoC, ip + 1), YYa(NoC, ip + 1), 1)
                        D = SIP2(tempXck, tmpYsp, _
                             tempXck - Math.Tan(SmkVal), _
                             tmpYsp + 1, _
                             XXa(NoC, ip), YYa(NoC, ip), _
                             XXa(NoC, ip + 1), YYa(NoC, ip + 1), 2)
                        NoDiv = ip / IndexNum(NoC)

                        Exit Do
                    End If
                    j += 1
                Loop While j < IndexNum(NoC)

                ' For Flya state 3, msD is measured from the crossing: normal to slope segment NoX
                ' when OptD7 is 0, along the check line otherwise. In other states it keeps the
                ' value r it was set to above.
                If Flya(NoC, ip) = 3 Then
                    If OptD7 = 0 Then
                        msD = SLG2(x(NoX), y(NoX), x(NoX + 1), y(NoX + 1), tmpTan_1, D, 3)
                    Else
                        msA = (tmpTan_1 - tempXck) * (tmpTan_1 - tempXck) + _
                            (tmpYsp - D) * (tmpYsp - D)
                        msD = Math.Sqrt(msA)
                    End If
                End If

                ' Flya 1 is counted in MotionState(3), 2 in MotionState(2) and any other value in
                ' MotionState(1). 照査点分析データ表示 prints these as sliding, rolling and flight, on rows
                ' 2, 3 and 1.
                If Flya(NoC, ip) = 1 Then
                    MotionState(3) = MotionState(3) + 1
                ElseIf Flya(NoC, ip) = 2 Then
                    MotionState(2) = MotionState(2) + 1
                Else
                    MotionState(1) = MotionState(1) + 1
                End If
                ' msV and msYcp come from Va and Ba at the crossing segment's first point, Ba
                ' converted to degrees. Energy is ½ × RockM × V², so RockM 2 at V 10 gives 100.
                ' msX is the height of slope segment NoX at the crossing's x.
                msV = Va(NoC, ip)
                msYcp = Ba(NoC, ip) * 180 / 3.1415926532
                msE = 0.5 * RockM * msV ^ 2
                msX = y(NoX) + (tmpTan_1 - x(NoX)) * (y(NoX + 1) - y(NoX)) / _
                            (x(NoX + 1) - x(NoX))
            End If

            ' MM_Preview draws one row per path, paginated like DrawPage2's table: rows up to 48
            ' per page, with continuation pages carrying the header on rows 1 to 3. Paths without
            ' a crossing show the check X and dashes.
            If CP = OutPutSelect.MM_Preview Then
                If D = 0 Then
                    If tmpGyosu > GyosuMax Then
                        If Not m_FlagPrintDone(m_ArrayIndex) Then
                            If DoesPrint() Then
                                ''以下、罫線は残りを真下へ下ろす
                                DrawLine(startGyosu, 49, 5 * colpitch, 5 * colpitch, 0.5)
                                DrawLine(startGyosu, 49, 11 * colpitch, 11 * colpitch, 0.5)
                                DrawLine(startGyosu, 49, 24 * colpitch, 24 * colpitch, 0.5)
                                DrawLine(startGyosu, 49, 37 * colpitch, 37 * colpitch, 0.5)
                                DrawLine(startGyosu, 49, 50 * colpitch, 50 * colpitch, 0.5)
                                DrawLine(startGyosu, 49, 63 * colpitch, 63 * colpitch, 0.5)
                                DrawLine(startGyosu, 49, 76 * colpitch, 76 * colpitch, 0.5)
                                DrawLine(startGyosu, 49, 89 * colpitch, 89 * colpitch, 0.5)
                                DrawLine(startGyosu, 49, 102 * colpitch, 102 * colpitch, 0.5)
                                ''以下、罫線は下線を引くのみ
                                DrawLine(49, 49, 5 * colpitch, 102 * colpitch, 0.5)

                                Return False
                            Else
                                m_FlagPrintDone(m_ArrayIndex) = True
                                ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
                                m_FlagPrintDone(m_ArrayIndex + 1) = False
                                m_ArrayIndex += 1
                            End If
                        Else
                            m_ArrayIndex += 1
                        End If
                        ' After a break, rows on the new page restart at row 3, below the repeated
                        ' header.
                        startGyosu = 1
                        Gyosu = 1
                        tmpGyosu = startGyosu + Gyosu + 1

                        If Not m_FlagPrintDone(m_ArrayIndex) Then
                            If DoesPrint() Then
                                DrawLine(1, 1, 5 * colpitch, 102 * colpitch, 0.5)
                                DrawLine(3, 3, 5 * colpitch, 102 * colpitch, 0.5)
                                DrawStringCenter("NO", 11, "ＭＳ 明朝", 1, 5 * colpitch, 6 * colpitch)
                                DrawStringCenter("照査線との交点", 11, "ＭＳ 明朝", 1.1, 11 * colpitch, 13 * colpitch)
                                DrawStringCenter("X'(m)", 11, "ＭＳ 明朝", 2, 11 * colpitch, 13 * colpitch)
                                DrawStringCenter("到達距離", 11, "ＭＳ 明朝", 1.1, 24 * colpitch, 13 * colpitch)
                                DrawStringCenter("Lx(m)", 11, "ＭＳ 明朝", 2, 24 * colpitch, 13 * colpitch)
                                DrawStringCenter("跳躍高", 11, "ＭＳ 明朝", 1.1, 37 * colpitch, 13 * colpitch)
                                DrawStringCenter("H(m)", 11, "ＭＳ 明朝", 2, 37 * colpitch, 13 * colpitch)
                                DrawStringCenter("跳躍量", 11, "ＭＳ 明朝", 1.1, 50 * colpitch, 13 * colpitch)
                                DrawStringCenter("h(m)", 11, "ＭＳ 明朝", 2, 50 * colpitch, 13 * colpitch)
                                DrawStringCenter("線速度", 11, "ＭＳ 明朝", 1.1, 63 * colpitch, 13 * colpitch)
                                DrawStringCenter("V(m/s)", 11, "ＭＳ 明朝", 2, 63 * colpitch, 13 * colpitch)
                                DrawStringCenter("エネルギー", 11, "ＭＳ 明朝", 1.1, 76 * colpitch, 13 * colpitch)
                                DrawStringCenter("E(KJ)", 11, "ＭＳ 明朝", 2, 76 * colpitch, 13 * colpitch)
                                DrawStringCenter("通過角度", 11, "ＭＳ 明朝", 1.1, 89 * colpitch, 13 * colpitch)
                                DrawStringCenter("β(°)", 11, "ＭＳ 明朝", 2, 89 * colpitch, 13 * colpitch)
                            End If

                        End If
                    End If
                    If Not m_FlagPrintDone(m_ArrayIndex) Then
                        If DoesPrint() Then
                            DrawStringCenter(NoC.ToString, 11, "ＭＳ 明朝", tmpGyosu, 5 * colpitch, 6 * colpitch)
                            DrawStringRight(tempXck.ToString("##0.0"), 11, "ＭＳ 明朝", tmpGyosu, 24 * colpitch)
                            DrawStringRight("－  ", 11, "ＭＳ 明朝", tmpGyosu, 37 * colpitch)
                            DrawStringRight("－  ", 11, "ＭＳ 明朝", tmpGyosu, 50 * colpitch)
                            DrawStringRight("－  ", 11, "ＭＳ 明朝", tmpGyosu, 63 * colpitch)
                            DrawStringRight("－  ", 11, "ＭＳ 明朝", tmpGyosu, 76 * colpitch)
                            DrawStringRight("－  ", 11, "ＭＳ 明朝", tmpGyosu, 89 * colpitch)
                            DrawStringRight("－  ", 11, "ＭＳ 明朝", tmpGyosu, 102 * colpitch)
                        End If

                    End If
                Else
                    If tmpGyosu > GyosuMax Then
                        If Not m_FlagPrintDone(m_ArrayIndex) Then
                            If DoesPrint() Then
                                ''以下、罫線は残りを真下へ下ろす
                                DrawLine(startGyosu, 49, 5 * colpitch, 5 * colpitch, 0.5)
                                DrawLine(startGyosu, 49, 11 * colpitch, 11 * colpitch, 0.5)
                                DrawLine(startGyosu, 49, 24 * colpitch, 24 * colpitch, 0.5)
                                DrawLine(startGyosu, 49, 37 * colpitch, 37 * colpitch, 0.5)
                                DrawLine(startGyosu, 49, 50 * colpitch, 50 * colpitch, 0.5)
                                DrawLine(startGyosu, 49, 63 * colpitch, 63 * colpitch, 0.5)
                                DrawLine(startGyosu, 49, 76 * colpitch, 76 * colpitch, 0.5)
                                DrawLine(startGyosu, 49, 89 * colpitch, 89 * colpitch, 0.5)
                                DrawLine(startGyosu, 49, 102 * colpitch, 102 * colpitch, 0.5)
                                ''以下、罫線は下線を引くのみ
                                DrawLine(49, 49, 5 * colpitch, 102 * colpitch, 0.5)

                                Return False
                            Else
                                m_FlagPrintDone(m_ArrayIndex) = True
                                ReDim Preserve m_FlagPrintDone(m_ArrayIndex + 1)
                                m_FlagPrintDone(m_ArrayIndex + 1) = False
                                m_ArrayIndex += 1
                            End If
                        Else
                            m_ArrayIndex += 1
                        End If
                        startGyosu = 1
                        Gyosu = 1
                        tmpGyosu = startGyosu + Gyosu + 1

                        If Not m_FlagPrintDone(m_ArrayIndex) Then
                            If DoesPrint() Then
                                DrawLine(1, 1, 5 * colpitch, 102 * colpitch, 0.5)
                                DrawLine(3, 3, 5 * colpitch, 102 * colpitch, 0.5)
                                DrawStringCenter("NO", 11, "ＭＳ 明朝", 1, 5 * colpitch, 6 * colpitch)
                                DrawStringCenter("照査線との交点", 11, "ＭＳ 明朝", 1.1, 11 * colpitch, 13 * colpitch)
                                DrawStringCenter("X'(m)", 11, "ＭＳ 明朝", 2, 11 * colpitch, 13 * colpitch)
                                DrawStringCenter("到達距離", 11, "ＭＳ 明朝", 1.1, 24 * colpitch, 13 * colpitch)
                                DrawStringCenter("Lx(m)", 11, "ＭＳ 明朝", 2, 24 * colpitch, 13 * colpitch)
                                DrawStringCenter("跳躍高", 11, "ＭＳ 明朝", 1.1, 37 * colpitch, 13 * colpitch)
                                DrawStringCenter("H(m)", 11, "ＭＳ 明朝", 2, 37 * colpitch, 13 * colpitch)
                                DrawStringCenter("跳躍量", 11, "ＭＳ 明朝", 1.1, 50 * colpitch, 13 * colpitch)
                                DrawStringCenter("h(m)", 11, "ＭＳ 明朝", 2, 50 * colpitch, 13 * colpitch)
                                DrawStringCenter("線速度", 11, "ＭＳ 明朝", 1.1, 63 * colpitch, 13 * colpitch)
                                DrawStringCenter("V(m/s)", 11, "ＭＳ 明朝", 2, 63 * colpitch, 13 * colpitch)
                                DrawStringCenter("エネルギー", 11, "ＭＳ 明朝", 1.1, 76 * colpitch, 13 * colpitch)
                                DrawStringCenter("E(KJ)", 11, "ＭＳ 明朝", 2, 76 * colpitch, 13 * colpitch)
                                DrawStringCenter("通過角度", 11, "ＭＳ 明朝", 1.1, 89 * colpitch, 13 * colpitch)
                                DrawStringCenter("β(°)", 11, "ＭＳ 明朝", 2, 89 * colpitch, 13 * colpitch)
                            End If
                        End If
                    End If
                    ' dA, the slope height at the crossing minus the crossing's y, fills the 跳躍高
                    ' column, and msD fills the 跳躍量 column.
                    dA = msX - D
                    If Not m_FlagPrintDone(m_ArrayIndex) Then
                        If DoesPrint() Then
                            DrawStringCenter(NoC.ToString, 11, "ＭＳ 明朝", tmpGyosu, 5 * colpitch, 6 * colpitch)
                            DrawStringRight(tmpTan_1.ToString("##0.0"), 11, "ＭＳ 明朝", tmpGyosu, 24 * colpitch)
                            DrawStringRight(La(NoC).ToString("##0.000"), 11, "ＭＳ 明朝", tmpGyosu, 37 * colpitch)
                            DrawStringRight(dA.ToString("##0.000"), 11, "ＭＳ 明朝", tmpGyosu, 50 * colpitch)
                            DrawStringRight(msD.ToString("##0.000"), 11, "ＭＳ 明朝", tmpGyosu, 63 * colpitch)
                            DrawStringRight(msV.ToString("##0.000"), 11, "ＭＳ 明朝", tmpGyosu, 76 * colpitch)
                            DrawStringRight(msE.ToString("##0.000"), 11, "ＭＳ 明朝", tmpGyosu, 89 * colpitch)
                            DrawStringRight(msYcp.ToString("##0.000"), 11, "ＭＳ 明朝", tmpGyosu, 102 * colpitch)
                        End If
                    End If
                End If
                Gyosu += 1
                tmpGyosu = startGyosu + Gyosu + 1
            Else
                ' MM_Print only collects. Every crossing goes into sD, sV, sE and sB, and
                ' crossings not in Flya state 1 or 2 also go into the sF arrays, both from index
                ' 1.
                If D <> 0 Then
                    sD(NoF1) = msD
                    sV(NoF1) = msV
                    sE(NoF1) = 0.5 * RockM * msV ^ 2
                    sB(NoF1) = msYcp
                    NoF1 += 1
                    If Not Flya(NoC, ip) = 1 And _
                       Not Flya(NoC, ip) = 2 Then
                        sFD(NoF2) = msD
                        sFV(NoF2) = msV
                        sFE(NoF2) = 0.5 * RockM * msV ^ 2
                        sFB(NoF2) = msYcp
                        NoF2 += 1
                    End If
                End If
            End If
        Next
        ' DataNum and FNs, the sizes of the two sample sets, are set only in MM_Print mode; the
        ' table mode leaves them as they were.
        If CP = OutPutSelect.MM_Print Then
            DataNum = NoF1 - 1
            FNs = NoF2 - 1
        End If

        Return True

    End Function

    ''' <summary>
    ''' Writes an axis value rounded to an integer, shifted left by about half its width so it sits
    ''' under its tick. The shift is 0.3 column units for one digit plus 0.5 per extra digit. Values
    ''' above 99999 are not written.
    ''' </summary>
    Private Sub 印刷用ZahyoX(ByVal EN As Single, ByVal tempX As Single, ByVal tempY As Single)
        If EN <= 9 Then
            DrawString(EN.ToString("##0"), 9, "ＭＳ 明朝", tempY - 1, (tempX - 0.3) * colpitch, RGB(0, 0, 0))
        ElseIf EN <= 99 Then
            DrawString(EN.ToString("##0"), 9, "ＭＳ 明朝", tempY - 1, (tempX - 0.8) * colpitch, RGB(0, 0, 0))
        ElseIf EN <= 999 Then
            DrawString(EN.ToString("##0"), 9, "ＭＳ 明朝", tempY - 1, (tempX - 1.3) * colpitch, RGB(0, 0, 0))
        ElseIf EN <= 9999 Then
            DrawString(EN.ToString("##0"), 9, "ＭＳ 明朝", tempY - 1, (tempX - 1.8) * colpitch, RGB(0, 0, 0))
        ElseIf EN <= 99999 Then
            DrawString(EN.ToString("##0"), 9, "ＭＳ 明朝", tempY - 1, (tempX - 2.3) * colpitch, RGB(0, 0, 0))
        End If
    End Sub

    ''' <summary>
    ''' Writes a vertical-axis value to the left of the chart edge. The shift grows by 0.9 column
    ''' units per digit from 1.5, and anything above 999 uses the four-digit shift.
    ''' </summary>
    Private Sub 印刷用ZahyoY(ByVal EN As Single, ByVal i As Integer, ByVal tempX As Single, ByVal tempY As Single)
        If EN <= 9 Then
            DrawString(EN.ToString("##0"), 9, "ＭＳ 明朝", tempY - 1, (tempX - 1.5) * colpitch, RGB(0, 0, 0))
        ElseIf EN <= 99 Then
            DrawString(EN.ToString("##0"), 9, "ＭＳ 明朝", tempY - 1, (tempX - 2.4) * colpitch, RGB(0, 0, 0))
        ElseIf EN <= 999 Then
            DrawString(EN.ToString("##0"), 9, "ＭＳ 明朝", tempY - 1, (tempX - 3.3) * colpitch, RGB(0, 0, 0))
        Else
            DrawString(EN.ToString("##0"), 9, "ＭＳ 明朝", tempY - 1, (tempX - 4.2) * colpitch, RGB(0, 0, 0))
        End If
    End Sub

    ''' <summary>
    ''' Prints one check point's analysis from row sGyo: the motion-state shares, a table of basic
    ''' statistics and the reliability table. Opt89 picks all crossings (DataNum) or flight only
    ''' (FNs) as the base. With fewer than 20 samples the shares are printed as blanks.
    ''' </summary>
    Private Sub 照査点分析データ表示(ByVal tempNO As Integer)
        DrawString("1) 運動形態", 11, "ＭＳ 明朝", sGyo, 6 * colpitch, RGB(0, 0, 0))
        DrawString("飛　行 =", 11, "ＭＳ 明朝", sGyo + 1, 10 * colpitch, RGB(0, 0, 0))
        DrawString("すべり =", 11, "ＭＳ 明朝", sGyo + 2, 10 * colpitch, RGB(0, 0, 0))
        DrawString("回　転 =", 11, "ＭＳ 明朝", sGyo + 3, 10 * colpitch, RGB(0, 0, 0))

        Dim i As Integer
        Dim L1 As Integer
        Dim L2 As Integer
        Dim L3 As Integer
        Dim tL As Integer
        Dim TempStr As Single

        ' Counts are padded with spaces to the width of the longest count so the brackets line up:
        ' with 812, 95 and 3, the 95 gets one leading space and the 3 two. Each percentage is
        ' count / DataNum × 100.
        If Opt89 Then
            L1 = MotionState(1).ToString.Length
            L2 = MotionState(2).ToString.Length
            L3 = MotionState(3).ToString.Length
            tL = L1
            If L2 > tL Then
                tL = L2
            End If
            If L3 > tL Then
                tL = L3
            End If
            If DataNum < 20 Then
                DrawStringRight(Space(2) & "%", 11, "ＭＳ 明朝", sGyo + 1, 26 * colpitch)
                DrawString("(" & Space(2) & " 回)", 11, "ＭＳ 明朝", sGyo + 1, 28 * colpitch, RGB(0, 0, 0))
                DrawStringRight(Space(2) & "%", 11, "ＭＳ 明朝", sGyo + 2, 26 * colpitch)
                DrawString("(" & Space(2) & " 回)", 11, "ＭＳ 明朝", sGyo + 2, 28 * colpitch, RGB(0, 0, 0))
                TempStr = MotionState(2)
                DrawStringRight(Space(2) & "%", 11, "ＭＳ 明朝", sGyo + 3, 26 * colpitch)
                DrawString("(" & Space(2) & " 回)", 11, "ＭＳ 明朝", sGyo + 3, 28 * colpitch, RGB(0, 0, 0))
            Else
                TempStr = MotionState(1)
                DrawStringRight((TempStr / DataNum * 100).ToString("##0.0") & "%", 11, "ＭＳ 明朝", sGyo + 1, 26 * colpitch)
                DrawString("(" & Space(tL - L1) & TempStr.ToString("##0") & " 回)", 11, "ＭＳ 明朝", sGyo + 1, 28 * colpitch, RGB(0, 0, 0))

                TempStr = MotionState(3)
                DrawStringRight((TempStr / DataNum * 100).ToString("##0.0") & "%", 11, "ＭＳ 明朝", sGyo + 2, 26 * colpitch)
                DrawString("(" & Space(tL - L3) & TempStr.ToString("##0") & " 回)", 11, "ＭＳ 明朝", sGyo + 2, 28 * colpitch, RGB(0, 0, 0))

                TempStr = MotionState(2)
                DrawStringRight((TempStr / DataNum * 100).ToString("##0.0") & "%", 11, "ＭＳ 明朝", sGyo + 3, 26 * colpitch)
                DrawString("(" & Space(tL - L2) & TempStr.ToString("##0") & " 回)", 11, "ＭＳ 明朝", sGyo + 3, 28 * colpitch, RGB(0, 0, 0))

            End If
        Else
            If FNs < 20 Then
                DrawStringRight(Space(2) & "%", 11, "ＭＳ 明朝", sGyo + 1, 26 * colpitch)
                DrawString("(" & Space(2) & " 回)", 11, "ＭＳ 明朝", sGyo + 1, 28 * colpitch, RGB(0, 0, 0))
                DrawStringRight(Space(2) & "%", 11, "ＭＳ 明朝", sGyo + 2, 26 * colpitch)
                DrawString("(" & Space(2) & " 回)", 11, "ＭＳ 明朝", sGyo + 2, 28 * colpitch, RGB(0, 0, 0))
                DrawStringRight(Space(2) & "%", 11, "ＭＳ 明朝", sGyo + 3, 26 * colpitch)
                DrawString("(" & Space(2) & " 回)", 11, "ＭＳ 明朝", sGyo + 3, 28 * colpitch, RGB(0, 0, 0))
            Else
                ' With flight-only data the shares are fixed at 100 % flight and 0 % for the other
                ' two states. Their zero counts are padded to the width of the flight count.
                TempStr = MotionState(1)
                L1 = Len(CStr(MotionState(1)))
                DrawStringRight("100.0%", 11, "ＭＳ 明朝", sGyo + 1, 26 * colpitch)
                DrawString("(" & TempStr.ToString("##0") & " 回)", 11, "ＭＳ 明朝", sGyo + 1, 28 * colpitch, RGB(0, 0, 0))
                DrawStringRight("0.0%", 11, "ＭＳ 明朝", sGyo + 2, 26 * colpitch)
                DrawString("(" & Space(L1 - 1) & "0 回)", 11, "ＭＳ 明朝", sGyo + 2, 28 * colpitch, RGB(0, 0, 0))
                DrawStringRight("0.0%", 11, "ＭＳ 明朝", sGyo + 3, 26 * colpitch)
                DrawString("(" & Space(L1 - 1) & "0 回)", 11, "ＭＳ 明朝", sGyo + 3, 28 * colpitch, RGB(0, 0, 0))
            End If
        End If

        '基本統計量
        DrawString("2) 基本統計量", 11, "ＭＳ 明朝", sGyo + 5, 6 * colpitch, RGB(0, 0, 0))
        DrawLine(sGyo + 7, sGyo + 7, 10 * colpitch, 79 * colpitch, 0.5)
        DrawLine(sGyo + 9, sGyo + 9, 10 * colpitch, 79 * colpitch, 0.5)
        DrawLine(sGyo + 7, sGyo + 18, 10 * colpitch, 10 * colpitch, 0.5)
        DrawLine(sGyo + 7, sGyo + 18, 18 * colpitch, 18 * colpitch, 0.5)
        DrawLine(sGyo + 7, sGyo + 18, 37 * colpitch, 37 * colpitch, 0.5)
        DrawLine(sGyo + 7, sGyo + 18, 51 * colpitch, 51 * colpitch, 0.5)
        DrawLine(sGyo + 7, sGyo + 18, 65 * colpitch, 65 * colpitch, 0.5)
        DrawLine(sGyo + 7, sGyo + 18, 79 * colpitch, 79 * colpitch, 0.5)
        DrawLine(sGyo + 18, sGyo + 18, 10 * colpitch, 79 * colpitch, 0.5)
        DrawStringCenter("照査点", 11, "ＭＳ 明朝", sGyo + 7.5, 10 * colpitch, 8 * colpitch)
        DrawStringCenter("統計項目", 11, "ＭＳ 明朝", sGyo + 7.5, 18 * colpitch, 19 * colpitch)
        DrawStringCenter("NO." & tempNO.ToString, 11, "ＭＳ 明朝", sGyo + 12.5, 10 * colpitch, 8 * colpitch)
        DrawStringCenter("跳躍量", 11, "ＭＳ 明朝", sGyo + 7.1, 37 * colpitch, 14 * colpitch)
        DrawStringCenter("h(m)", 11, "ＭＳ 明朝", sGyo + 8, 37 * colpitch, 14 * colpitch)
        DrawStringCenter("線速度", 11, "ＭＳ 明朝", sGyo + 7.1, 51 * colpitch, 14 * colpitch)
        DrawStringCenter("V(m/s)", 11, "ＭＳ 明朝", sGyo + 8, 51 * colpitch, 14 * colpitch)
        DrawStringCenter("エネルギー", 11, "ＭＳ 明朝", sGyo + 7.1, 65 * colpitch, 14 * colpitch)
        DrawStringCenter("E(kJ)", 11, "ＭＳ 明朝", sGyo + 8, 65 * colpitch, 14 * colpitch)
        DrawString("最大値(Xmax)", 11, "ＭＳ 明朝", sGyo + 9, 18.5 * colpitch, RGB(0, 0, 0))
        DrawString("最小値(Xmin)", 11, "ＭＳ 明朝", sGyo + 10, 18.5 * colpitch, RGB(0, 0, 0))
        DrawString("平均値(X~)", 11, "ＭＳ 明朝", sGyo + 11, 18.5 * colpitch, RGB(0, 0, 0))
        DrawString("標準偏差(σ)", 11, "ＭＳ 明朝", sGyo + 12, 18.5 * colpitch, RGB(0, 0, 0))
        DrawString("尖度", 11, "ＭＳ 明朝", sGyo + 13, 18.5 * colpitch, RGB(0, 0, 0))
        DrawString("歪度", 11, "ＭＳ 明朝", sGyo + 14, 18.5 * colpitch, RGB(0, 0, 0))
        DrawString("X~+1･σ", 11, "ＭＳ 明朝", sGyo + 15, 18.5 * colpitch, RGB(0, 0, 0))
        DrawString("X~+2･σ", 11, "ＭＳ 明朝", sGyo + 16, 18.5 * colpitch, RGB(0, 0, 0))
        DrawString("X~+3･σ", 11, "ＭＳ 明朝", sGyo + 17, 18.5 * colpitch, RGB(0, 0, 0))
        ' Statistics rows: MyDataA(1, …) is the maximum, and MyDataA(7 to 14, …) fill the rows
        ' from minimum to X~ + 3σ. The second index selects jump height, speed or energy.
        DrawStringRight(MyDataA(1, 1, tempNO), 11, "ＭＳ 明朝", sGyo + 9, 49.5 * colpitch)
        For i = 2 To 9
            DrawStringRight(MyDataA(5 + i, 1, tempNO), 11, "ＭＳ 明朝", sGyo + 8 + i, 49.5 * colpitch)
        Next
        DrawStringRight(MyDataA(1, 2, tempNO), 11, "ＭＳ 明朝", sGyo + 9, 63.5 * colpitch)
        For i = 2 To 9
            DrawStringRight(MyDataA(5 + i, 2, tempNO), 11, "ＭＳ 明朝", sGyo + 8 + i, 63.5 * colpitch)
        Next
        DrawStringRight(MyDataA(1, 3, tempNO), 11, "ＭＳ 明朝", sGyo + 9, 77.5 * colpitch)
        For i = 2 To 9
            DrawStringRight(MyDataA(5 + i, 3, tempNO), 11, "ＭＳ 明朝", sGyo + 8 + i, 77.5 * colpitch)
        Next
        '信頼値
        DrawString("3) 信頼値", 11, "ＭＳ 明朝", sGyo + 19, 6 * colpitch, RGB(0, 0, 0))
        DrawLine(sGyo + 21, sGyo + 21, 10 * colpitch, 96 * colpitch, 0.5)
        DrawLine(sGyo + 23, sGyo + 23, 10 * colpitch, 96 * colpitch, 0.5)
        DrawLine(sGyo + 26, sGyo + 26, 26 * colpitch, 96 * colpitch, 0.5)
        DrawLine(sGyo + 29, sGyo + 29, 26 * colpitch, 96 * colpitch, 0.5)
        DrawLine(sGyo + 30, sGyo + 30, 10 * colpitch, 96 * colpitch, 0.5)
        DrawLine(sGyo + 32, sGyo + 32, 26 * colpitch, 96 * colpitch, 0.5)
        DrawLine(sGyo + 34, sGyo + 34, 26 * colpitch, 96 * colpitch, 0.5)
        DrawLine(sGyo + 36, sGyo + 36, 10 * colpitch, 96 * colpitch, 0.5)
        DrawLine(sGyo + 21, sGyo + 36, 10 * colpitch, 10 * colpitch, 0.5)
        DrawLine(sGyo + 23, sGyo + 36, 26 * colpitch, 26 * colpitch, 0.5)
        DrawLine(sGyo + 21, sGyo + 36, 39 * colpitch, 39 * colpitch, 0.5)
        DrawLine(sGyo + 21, sGyo + 36, 58 * colpitch, 58 * colpitch, 0.5)
        DrawLine(sGyo + 21, sGyo + 36, 77 * colpitch, 77 * colpitch, 0.5)
        DrawLine(sGyo + 21, sGyo + 36, 96 * colpitch, 96 * colpitch, 0.5)
        DrawStringCenter("照査項目", 11, "ＭＳ 明朝", sGyo + 21.5, 10 * colpitch, 29 * colpitch)
        DrawStringCenter("跳躍量", 11, "ＭＳ 明朝", sGyo + 21.1, 39 * colpitch, 19 * colpitch)
        DrawStringCenter("h(m)", 11, "ＭＳ 明朝", sGyo + 22, 39 * colpitch, 19 * colpitch)
        DrawStringCenter("線速度", 11, "ＭＳ 明朝", sGyo + 21.1, 58 * colpitch, 19 * colpitch)
        DrawStringCenter("V(m/s)", 11, "ＭＳ 明朝", sGyo + 22, 58 * colpitch, 19 * colpitch)
        DrawStringCenter("エネルギー", 11, "ＭＳ 明朝", sGyo + 21.1, 77 * colpitch, 19 * colpitch)
        DrawStringCenter("E(KJ)", 11, "ＭＳ 明朝", sGyo + 22, 77 * colpitch, 19 * colpitch)
        DrawStringCenter("正規性検定", 11, "ＭＳ 明朝", sGyo + 26, 10 * colpitch, 17 * colpitch)
        DrawStringCenter(strProb & "%信頼値", 11, "ＭＳ 明朝", sGyo + 32, 10 * colpitch, 17 * colpitch)
        DrawStringCenter("正規分布", 11, "ＭＳ 明朝", sGyo + 24, 26 * colpitch, 13 * colpitch)
        DrawStringCenter("対数正規", 11, "ＭＳ 明朝", sGyo + 26.5, 26 * colpitch, 13 * colpitch)
        DrawStringCenter("分布", 11, "ＭＳ 明朝", sGyo + 27.5, 26 * colpitch, 13 * colpitch)
        DrawStringCenter("判定", 11, "ＭＳ 明朝", sGyo + 29, 26 * colpitch, 13 * colpitch)
        DrawStringCenter("採用(指定)", 11, "ＭＳ 明朝", sGyo + 30.1, 26 * colpitch, 13 * colpitch)
        DrawStringCenter("分布", 11, "ＭＳ 明朝", sGyo + 31, 26 * colpitch, 13 * colpitch)
        DrawStringCenter("信頼値", 11, "ＭＳ 明朝", sGyo + 32.5, 26 * colpitch, 13 * colpitch)
        DrawStringCenter("ε", 11, "ＭＳ 明朝", sGyo + 34, 26 * colpitch, 13 * colpitch)
        DrawStringCenter("(参考値)", 11, "ＭＳ 明朝", sGyo + 35, 26 * colpitch, 13 * colpitch)
        ' When OptANL is 1 and Opt7 for this quantity is 0, the normal and lognormal results get a
        ' two-line right-aligned layout. Otherwise every cell is centred.
        For i = 1 To 3
            If OptANL = 1 And Opt7(i, tempNO) = 0 Then
                DrawStringCenter(MyDataB(1, i, tempNO), 11, "ＭＳ 明朝", sGyo + 23, (39 + 19 * (i - 1)) * colpitch, 19 * colpitch)
                DrawStringRight(MyDataB(2, i, tempNO), 11, "ＭＳ 明朝", sGyo + 24, (55 + 19 * (i - 1)) * colpitch)
                DrawStringRight(MyDataB(3, i, tempNO), 11, "ＭＳ 明朝", sGyo + 25, (53 + 19 * (i - 1)) * colpitch)
                DrawStringCenter(MyDataB(4, i, tempNO), 11, "ＭＳ 明朝", sGyo + 26, (39 + 19 * (i - 1)) * colpitch, 19 * colpitch)
                DrawStringRight(MyDataB(5, i, tempNO), 11, "ＭＳ 明朝", sGyo + 27, (55 + 19 * (i - 1)) * colpitch)
                DrawStringRight(MyDataB(6, i, tempNO), 11, "ＭＳ 明朝", sGyo + 28, (53 + 19 * (i - 1)) * colpitch)
                DrawStringCenter(MyDataB(7, i, tempNO), 11, "ＭＳ 明朝", sGyo + 29, (39 + 19 * (i - 1)) * colpitch, 19 * colpitch)
            Else
                DrawStringCenter(MyDataB(1, i, tempNO), 11, "ＭＳ 明朝", sGyo + 23, (39 + 19 * (i - 1)) * colpitch, 19 * colpitch)
                DrawStringCenter(MyDataB(2, i, tempNO), 11, "ＭＳ 明朝", sGyo + 24, (39 + 19 * (i - 1)) * colpitch, 19 * colpitch)
                DrawStringCenter(MyDataB(3, i, tempNO), 11, "ＭＳ 明朝", sGyo + 25, (39 + 19 * (i - 1)) * colpitch, 19 * colpitch)
                DrawStringCenter(MyDataB(4, i, tempNO), 11, "ＭＳ 明朝", sGyo + 26, (39 + 19 * (i - 1)) * colpitch, 19 * colpitch)
                DrawStringCenter(MyDataB(5, i, tempNO), 11, "ＭＳ 明朝", sGyo + 27, (39 + 19 * (i - 1)) * colpitch, 19 * colpitch)
                DrawStringCenter(MyDataB(6, i, tempNO), 11, "ＭＳ 明朝", sGyo + 28, (39 + 19 * (i - 1)) * colpitch, 19 * colpitch)
                DrawStringCenter(MyDataB(7, i, tempNO), 11, "ＭＳ 明朝", sGyo + 29, (39 + 19 * (i - 1)) * colpitch, 19 * colpitch)
            End If
            DrawStringCenter(MyDataB(8, i, tempNO), 11, "ＭＳ 明朝", sGyo + 30.5, (39 + 19 * (i - 1)) * colpitch, 19 * colpitch)
            DrawStringCenter(MyDataA(3, i, tempNO), 11, "ＭＳ 明朝", sGyo + 32.1, (39 + 19 * (i - 1)) * colpitch, 19 * colpitch)
            DrawStringCenter(MyDataA(4, i, tempNO), 11, "ＭＳ 明朝", sGyo + 33, (39 + 19 * (i - 1)) * colpitch, 19 * colpitch)
            DrawStringCenter(MyDataA(6, i, tempNO), 11, "ＭＳ 明朝", sGyo + 34.1, (39 + 19 * (i - 1)) * colpitch, 19 * colpitch)
            DrawStringCenter(MyDataB(9, i, tempNO), 11, "ＭＳ 明朝", sGyo + 35, (39 + 19 * (i - 1)) * colpitch, 19 * colpitch)
        Next i
        DrawStringRight("ε= 分析データ総数に占める信頼値以下のデータ数の割合", 11, "ＭＳ 明朝", sGyo + 35 + 1.2, 88 * colpitch)

    End Sub

    ''' <summary>
    ''' Fills one block of the §8-1 table. It writes position, angle, sample count and analysis
    ''' target on the left, then MyDataA rows 1 to 14 for the three quantities, one row each. It
    ''' leaves sGyo 14 rows lower, which the caller relies on to place the next block.
    ''' </summary>
    Public Sub 基本統計量表示(ByVal tempNO As Integer)
        Dim i As Integer

        DrawString("X= " & tXck(tempNO).ToString("##0.0") & "m", 11, "ＭＳ 明朝", sGyo + 5.3, 19 * colpitch, RGB(0, 0, 0))
        DrawString("θ= " & (LineTH(tLineNO(tempNO)) * 180 / 3.1415926532).ToString("##0.0000") & "°", 11, "ＭＳ 明朝", sGyo + 6.1, 18 * colpitch, RGB(0, 0, 0))
        If Opt89 Then
            DrawString("N= " & AllData(tempNO).ToString, 11, "ＭＳ 明朝", sGyo + 6.9, 19 * colpitch, RGB(0, 0, 0))
            DrawString("全運動", 11, "ＭＳ 明朝", sGyo + 7.7, 19 * colpitch, RGB(0, 0, 0))
        Else
            DrawString("N= " & FNsData(tempNO).ToString, 11, "ＭＳ 明朝", sGyo + 6.9, 19 * colpitch, RGB(0, 0, 0))
            DrawString("飛行運動のみ", 11, "ＭＳ 明朝", sGyo + 7.7, 19 * colpitch, RGB(0, 0, 0))
        End If
        For i = 1 To 14
            DrawStringRight(MyDataA(i, 1, tempNO), 11, "ＭＳ 明朝", sGyo, 67.6 * colpitch)
            DrawStringRight(MyDataA(i, 2, tempNO), 11, "ＭＳ 明朝", sGyo, 82.6 * colpitch)
            DrawStringRight(MyDataA(i, 3, tempNO), 11, "ＭＳ 明朝", sGyo, 97.6 * colpitch)
            sGyo += 1
        Next i

    End Sub

End Module
