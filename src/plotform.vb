' Draws a plot into an off-screen GDI DIB section held in hBitmap and copies the visible window of
' it onto pict, with HNewForm and VNewForm as the view's scroll offset into that bitmap. Load,
' Resize and Shown size the bitmap through ArrangeScreen or ResizeDraw. These snap the grid scale,
' set the origin Xorg/Yorg, then call CreateBitmap and DrawBitmap. Zooming in multiplies B0i by
' Biratio and rebuilds a larger bitmap centred on the clicked point, while zooming out and full
' view divide B0i or reset it to 1. Mouse handlers pick a zoom frame, find the trajectory segment
' nearest a click and keep the monitor grid row in step, and pict_Paint marks that row in red.
' CreateBitmap must run before any drawing or painting, because both read hBitmap and the
' NewFormBitmapWidth/Height it sets.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Public Class plotform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set True by a left click when flg(1) is True and no zoom frame is active, and cleared on
    ''' mouse up; pict_MouseMove moves the monitor arrow only while it is set.
    ''' </summary>
    Private FlagpictMove As Boolean
    ''' <summary>
    ''' While True, the mouse drags a zoom frame (rectWindow) and the next left click zooms in; a
    ''' right click or the zoom itself clears it.
    ''' </summary>
    Public FlagLineMove As Boolean
    ''' <summary>
    ''' Half width in pixels of the zoom frame: 22% of the client width, scaled by m_SCX, set in
    ''' ArrangeScreen.
    ''' </summary>
    Private LC As Integer
    ''' <summary>
    ''' Half height of the zoom frame: LC scaled by the client's height/width ratio, so the frame
    ''' has the same shape as the client area.
    ''' </summary>
    Private LD As Integer
    ''' <summary>
    ''' Zoom step per click: the client width divided by the frame width. Example: client width 1000
    ''' and m_SCX 1 give LC = 220 and Biratio = 1000 / 440 ≈ 2.27.
    ''' </summary>
    Private Biratio As Single
    
    ''' <summary>
    ''' Position of the last left press on pict, recorded in pict_MouseDown.
    ''' </summary>
    Private OldMouseX As Single
    Private OldMouseY As Single
    Private plotformActivate As Boolean
    
    ''' <summary>
    ''' False until the Shown event; the Resize handler uses it to choose between ArrangeScreen and
    ''' ResizeDraw.
    ''' </summary>
    Private FlagFormShown As Boolean
    
    Private StartNO As Integer
    
    Private Const PY1org As Integer = 0
    ''' <summary>
    ''' X position in PSV0 of the vertical axis line; the tick marks run from x 25 to this line.
    ''' </summary>
    Private Const PX1org As Integer = 30

    Private HMaxValue As Integer
    Private VMaxValue As Integer
    Private OldVScrollValue As Single
    Private OldHScrollValue As Single

    Private MaxPictW As Integer
    Private MaxPictH As Integer

    ''' <summary>
    ''' Zoom frame in pict client coordinates, set in pict_MouseMove and outlined by DrawRectWindow;
    ''' it is reset to Empty when a zoom is done or cancelled.
    ''' </summary>
    Public rectWindow As Rectangle
    ''' <summary>
    ''' GDI handle of the off-screen DIB that every draw routine targets; 0 means no bitmap, and
    ''' CreateBitmap and FormClosed delete any existing one before zeroing it.
    ''' </summary>
    Public hBitmap As Integer = 0
    ''' <summary>
    ''' pict_Paint copies nothing until this is True; Shown and the FlagScreen branch of
    ''' ArrangeScreen set it.
    ''' </summary>
    Public FlagBitmapReady As Boolean = False
    ''' <summary>
    ''' Image copy of the visible window made by MakePlotImage and assigned to NewForm.pict.Image;
    ''' DeletePlotImage disposes it and clears that Image.
    ''' </summary>
    Private PlotImage As Image
    ''' <summary>
    ''' When True, pict_Paint overlays trajectory IndicateNO and the monitor-row marker in red after
    ''' the bitmap copy.
    ''' </summary>
    Public FlagRedLineDraw As Boolean = False

    Private FlagFormLoad As Boolean
    Private FlagManuallyResized As Boolean
    ''' <summary>
    ''' The Resize handler does nothing while this is True.
    ''' </summary>
    Public FlagResizing As Boolean
    Const Line1BT As Integer = 3   'y方向のパディング

    Public Sub New()
        InitializeComponent()
        ' MouseMove is wired here with AddHandler instead of a Handles clause like the other pict
        ' events, so it is attached once per instance.
        AddHandler pict.MouseMove, AddressOf pict_MouseMove
    End Sub

    Private Sub plotform_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        DoOpacity(Me)
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : グテータのロード
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    ' ************************************************************************
    Private Sub plotform_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        
        ' フォームの不透明度100%に
        Me.Opacity = 100
        ' Painting happens only in WM_PAINT and is double-buffered, so the bitmap copy and the
        ' overlays drawn over it in pict_Paint appear together.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer Or ControlStyles.UserPaint, True)  'feb.18.13
        Me.DoubleBuffered = True
        FlagFormShown = False
        plotformActivate = False
        FlagManuallyResized = False
        FlagResizing = False
        
        ' The scale bars are shown only when B0i > 1; at 1 the whole plot fits in the view and the
        ' bars stay hidden.
        If (B0i > 1) Then
            PSM0.Visible = True
            PSM0.BringToFront()
            PSH0.Visible = True
            PSV0.Visible = True
        Else
            PSM0.Visible = False
            PSH0.Visible = False
            PSV0.Visible = False
        End If
        ' FlagResize is cleared while the window is maximized, so the Resize event raised by that
        ' state change returns at once; it is set back to True before Load ends.
        FlagResize = False
        Me.WindowState = FormWindowState.Maximized
        FlagResize = True
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : xグテータのリサイズ
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    ' ************************************************************************
    Private Sub plotform_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Guards: skip while FlagResize is False, while FlagResizing is set, or while the main
        ' window is minimized.
        If (FlagResize = False) Then Exit Sub 'FormSizeの初期化中
        If (FlagResizing = True) Then Exit Sub
        If (frmMain.WindowState = FormWindowState.Minimized) Then Exit Sub
        Try
            ' A layout request through FlagScreen, or the first maximize before Shown, rebuilds
            ' the whole layout; after Shown, ordinary resizes only redraw through ResizeDraw.
            If ((FlagScreen = True) Or _
                (FlagFormShown = False And Me.WindowState = FormWindowState.Maximized)) Then
                ArrangeScreen()
            ElseIf (FlagFormShown = True) Then
                ' Only the first manual resize after ArrangeScreen shifts BackPanel up by 26
                ' pixels at the saved maximum size; ArrangeScreen clears the flag again.
                If (FlagManuallyResized = False) Then
                    FlagManuallyResized = True
                    Me.BackPanel.SetBounds(0, -26, MaxScaleWidth, MaxScaleHeight)
                End If
                ResizeDraw()

            End If
            Me.Refresh()
        Catch ex As Exception
            ' Any error during the resize is shown as a warning box and does not leave the event
            ' handler.
            MessageBox.Show(ex.Message, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : mdiclientを得る
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    ' ************************************************************************
    Public Function GetMdiClient(ByVal f As Form) As MdiClient
        ' Loop through all of the form's controls looking
        ' for the control of type MdiClient.
        Dim ctl As Control
        ' Only the form's direct child controls are searched; the first MdiClient found is
        ' returned, or Nothing when there is none.
        For Each ctl In f.Controls
            If TypeOf ctl Is MdiClient Then
                ' Attempt to cast the control to type MdiClient.
                Dim ctlMDI As MdiClient = CType(ctl, MdiClient)
                ' Set the return value to the MDI client control.
                Return ctlMDI
            End If
        Next
        ' Return null if an MDI client control is not found.
        Return Nothing
    End Function
    ' ************************************************************************
    ' *
    ' * 機能      : plotgフォームのリサイズ
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    ' ************************************************************************
    Public Sub ResizeDraw()
        ' Rebuilds the bitmap for the current client size and keeps the scroll state of the
        ' unzoomed case; the panel is never sized below MaxScaleWidth/MaxScaleHeight.
        Dim W0 As Integer
        Dim H0 As Integer

        Dim ScaleHeight As Integer
        Dim ScaleWidth As Integer
        Dim PictureW As Integer
        Dim PictureH As Integer

        ScaleHeight = Me.ClientRectangle.Height
        ScaleWidth = Me.ClientRectangle.Width

        If (ScaleHeight < mDraw.MaxScaleHeight) Then ScaleHeight = mDraw.MaxScaleHeight
        Me.BackPanel.Height = ScaleHeight
        If (ScaleWidth < mDraw.MaxScaleWidth) Then ScaleWidth = mDraw.MaxScaleWidth
        Me.BackPanel.Width = ScaleWidth
        ' Grid snap: XY0max is rounded down to a whole multiple of Grd. Example: XY0max 503 and
        ' Grd 10 give Grdpitch0 = 50 and XY0max = 500; ScaleXY is then pixels per data unit, 50 /
        ' pitchXY times B0i.
        SetXYOffset(ScaleWidth, ScaleHeight)
        Grdpitch0 = Int(XY0max / Grd)
        XY0max = Grdpitch0 * Grd
        ScaleXY = CSng(Grdpitch0 / pitchXY * B0i)

        PictureW = NewFormBitmapWidth
        PictureH = NewFormBitmapHeight

        ' Unzoomed, the bitmap matches the panel, the origin sits at the offsets from the left and
        ' bottom, and there is no scroll. Zoomed, the bitmap holds the grid times B0i plus an
        ' offset on each side, for example XY0max 500, B0i 2 and offset 100 give W0 = 1200.
        If B0i = 1 Then
            Xorg = NewFormXorgOffset
            Yorg = ScaleHeight - NewFormYorgOffset
            HNewForm = 0
            VNewForm = 0
            CreateBitmap(ScaleWidth, ScaleHeight)
        Else
            W0 = CInt(XY0max * B0i + NewFormXorgOffset * 2)
            H0 = CInt(XY0max * B0i + NewFormYorgOffset * 2)  'NewFormXorgOffset = NewFormYorgOffset
            CreateBitmap(W0, H0)
        End If
        ' Fills the new bitmap, since CreateBitmap leaves it empty.
        DrawBitmap()

    End Sub

   
    ' ************************************************************************
    ' *
    ' * 機能      : plotgフォームの中心位置の設定
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    ' ************************************************************************
    Private Sub SetXYOffset(ByVal ScaleWidth As Integer, ByVal ScaleHeight As Integer)
        '// NewFormの中心位置

        If ScaleHeight < MaxScaleWidth Then
            ' The plot area is a square 83% of one side. In this branch the side comes from
            ' MaxScaleHeight; the X offset centres it horizontally and the Y offset is 60% of the
            ' spare height plus Top. Example: MaxScaleHeight 800, width 1200, height 800, Top 0
            ' give XY0max 664, X offset 268 and Y offset CInt(81.6) = 82.
            XY0max = MaxScaleHeight * 0.83F   ''この場合だけMaxScaleHeightしかとれない.
            NewFormXorgOffset = CInt((ScaleWidth - XY0max) / 2)
            NewFormYorgOffset = CInt((ScaleHeight - XY0max + Me.Top) * 0.6)
        Else
            ' In this branch the square's side comes from ScaleWidth, with the same centring and
            ' 60% vertical placement.
            XY0max = ScaleWidth * 0.83F
            NewFormXorgOffset = CInt((ScaleWidth - XY0max) / 2)
            NewFormYorgOffset = CInt((ScaleHeight - XY0max + Me.Top) * 0.6)

        End If
    End Sub

    ' ************************************************************************
    ' *
    ' * 機能      : 画面構成の初期化
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    ' ************************************************************************
    Private Sub ArrangeScreen()
        '' フォーム（子ウィンドウ）の表示を最大化して、縮小または全体スクリーンの
        ''切り替え計算をする場合

        '' フォーム（子ウィンドウ）の表示を最大化した状態で、元のスクリーン（MDIウィンドウ）
        ''　と同じにした場合  または  元のスクリーンにはありえない場合（計測の再実行時など）

        Dim W0 As Integer
        ' PictureW/PictureH keep the bitmap size from before CreateBitmap, so the code can tell
        ' whether the new bitmap came out at a different size.
        Dim H0 As Integer
        Dim PictureW As Integer
        Dim PictureH As Integer

        ' Cleared so that the next manual resize repositions BackPanel once again.
        FlagManuallyResized = False

        ' MaxScaleWidth/Height and the main-window margins are measured again only when both the
        ' main window and this form are maximized; otherwise the earlier values are used.
        If (frmMain.WindowState = FormWindowState.Maximized And _
            Me.WindowState = FormWindowState.Maximized) Then
            MaxScaleHeight = Me.ClientRectangle.Height
            MaxScaleWidth = Me.ClientRectangle.Width
            ' Gaps between the screen size and the main window, plus the main window's non-client
            ' height with its menu and toolbar, and its non-client width with Panel1 less this
            ' form's Left.
            ScreenBTY = ScreenYsize - frmMain.Height
            ScreenBTX = ScreenXsize - frmMain.Width
            '' MDIは少し縮していた
            MDIY = frmMain.Height - frmMain.ClientRectangle.Height + _
                frmMain.MenuStrip1.Height + frmMain.ToolStrip1.Height
            'MDIをスクロールバーが表れない程度に拡大しているに対応
            MDIX = frmMain.Width - frmMain.ClientRectangle.Width + frmMain.Panel1.Width - Me.Left
        End If


        ' The panel and the picture box both take the full maximized client area.
        BackPanel.SetBounds(0, 0, MaxScaleWidth, MaxScaleHeight)
        pict.SetBounds(0, 0, MaxScaleWidth, MaxScaleHeight)

        ' Without flg(1), the grid count falls back to 10 divisions.
        If flg(1) = False Then Grd = 10  '/// Grd = 10 はFile_Read.bas/GetData
        SetXYOffset(MaxScaleWidth, MaxScaleHeight)

        Grdpitch0 = Int(XY0max / Grd)
        XY0max = Grdpitch0 * Grd
        ScaleXY = CSng(Grdpitch0 / pitchXY * B0i)
        PictureW = NewFormBitmapWidth
        PictureH = NewFormBitmapHeight

        ' Unzoomed, the origin is fixed with no scroll. Zoomed, if CreateBitmap returned a size
        ' different from the previous bitmap, GetCoordinateOrigin centres the view on the data's
        ' middle point again.
        If B0i = 1 Then
            Xorg = NewFormXorgOffset
            Yorg = MaxScaleHeight - NewFormYorgOffset
            HNewForm = 0
            VNewForm = 0
            CreateBitmap(MaxScaleWidth, MaxScaleHeight)
        Else
            W0 = CInt(XY0max * B0i + NewFormXorgOffset * 2)
            H0 = CInt(XY0max * B0i + NewFormYorgOffset * 2)  'NewFormXorgOffset = NewFormYorgOffset
            CreateBitmap(W0, H0)
            If NewFormBitmapWidth <> PictureW Or NewFormBitmapHeight <> PictureH Then
                GetCoordinateOrigin()
            End If
        End If

        ' Zoom frame and step. Example: client 1000×600 and m_SCX 1 give LC 220, LD 132 and
        ' Biratio ≈ 2.27.
        LC = Me.ClientRectangle.Width * 0.22 * m_SCX
        LD = LC * Me.ClientRectangle.Height / Me.ClientRectangle.Width
        Biratio = Me.ClientRectangle.Width / (2 * LC)

        ' The zoom-in button stays enabled while B0i is below Biratio^4, which allows up to four
        ' zoom steps. Example: Biratio 2.27 gives a limit of CInt(26.6) = 27.
        If CInt(B0i) < CInt(Biratio ^ 4) Then
            frmMain.拡大ToolStripButton1.Enabled = True
        Else
            frmMain.拡大ToolStripButton1.Enabled = False
        End If
       

        '///水平ポジションスケールバー
        PSM0.Top = MaxScaleHeight - PSM0.Height
        ' Scale bars are 31 pixels thick: the horizontal one along the bottom, the vertical one
        ' along the left, and PSM0 as a square in the bottom-left corner.
        With PSH0
            PSH0.Width = pict.Width
            PSH0.Height = 31
            PSH0.Top = MaxScaleHeight - PSH0.Height
            PSH0.Left = 0
        End With
        With PSV0
            PSV0.Height = pict.Height
            PSV0.Width = 31
            PSV0.Top = 0
            PSV0.Left = 0
        End With
        With PSM0
            PSM0.Width = 31
            PSM0.Height = 31
            PSM0.Left = 0
            PSM0.Top = Me.ClientRectangle.Height - PSM0.Height
        End With

        ' A FlagScreen request hides the bars and redraws at once; the flag is then cleared, so
        ' each request is handled only once.
        If FlagScreen = True Then
            PSM0.Visible = False
            PSH0.Visible = False
            PSV0.Visible = False
            FlagBitmapReady = True
            DrawBitmap()
            pict.Refresh()
        End If

        FlagScreen = False
        Me.Refresh()
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : formの閉状態
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    ' ************************************************************************
    Private Sub plotform_FormClosed(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the GDI bitmap and the image copy, and sets FlagResize back to True for the
        ' next time the form is opened.
        If hBitmap <> 0 Then
            DeleteObject(hBitmap)
            hBitmap = 0
        End If

        DeletePlotImage()
        FlagResize = True
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : シミュレーション中の鉛筆書き画面表示
    ' * 
    ' * 
    ' * 備考      : なし
    ' *           :  pictDraw.Paint ===> DrawSimu ===> BitBlt =====> NewForm.pictOutput
    ' ************************************************************************
    Public Sub DrawSimu(ByVal pHDC As Integer)
        '' Flagsimu がTrueになったタイミングで、
        Dim xhDC As Integer  '/// memory DCへのインデックス
        Dim xhbmp As Integer  '/// New Bitmapへのインデックス

        Dim rop As Integer

        ' A temporary memory DC, compatible with the target, holds hBitmap; the window at
        ' (HNewForm, VNewForm) is copied to the target's top-left corner.
        xhDC = CreateCompatibleDC(pHDC)
        xhbmp = SelectObject(xhDC, hBitmap)
        Dim BitBltX0 As Integer
        Dim BitBltY0 As Integer
        ' The copy size is clipped so it never reads past the bitmap's edge. Example: bitmap 1200
        ' wide, HNewForm 400 and pict 1000 wide give a copy 800 pixels wide.
        If HNewForm + pict.Width <= NewFormBitmapWidth Then
            BitBltX0 = pict.Width
        Else
            BitBltX0 = NewFormBitmapWidth - HNewForm
        End If
        If VNewForm + pict.Height <= NewFormBitmapHeight Then
            BitBltY0 = pict.Height
        Else
            BitBltY0 = NewFormBitmapHeight - VNewForm
        End If

        rop = BitBlt(pHDC, 0, 0, BitBltX0, BitBltY0, xhDC, HNewForm, VNewForm, SRCCOPY)


        ' The DC's previous object is selected back before DeleteDC, so hBitmap is not left
        ' selected in a deleted DC.
        SelectObject(xhDC, xhbmp)
        DeleteDC(xhDC)

    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : NewForm.pictのPaintイベントで画面表示
    ' * 
    ' * 
    ' * 備考      : なし
    ' *
    ' ************************************************************************
    Private Sub pict_Paint(ByVal sender As System.Object, _
                           ByVal e As System.Windows.Forms.PaintEventArgs) Handles pict.Paint
        ' Nothing is painted until a bitmap exists and FlagBitmapReady has been set.
        If hBitmap = 0 Then Exit Sub
        If FlagBitmapReady = False Then Exit Sub

        Dim rop As Integer
        Dim xPenPrev As Integer
        Dim xhDC As Integer  '/// memory DCへのインデックス
        Dim xhbmp As Integer  '/// New Bitmapへのインデックス
        Dim BitBltX0 As Integer
        Dim BitBltY0 As Integer
        Dim xPen As Integer
        Dim xptPrev As Point
        Dim X00 As Integer
        Dim Jr As Integer
        Dim pictDC As Integer  ''
        Dim I As Integer
        Dim i0 As Integer
        Dim Ii As Integer
        Dim IndicateX As Single
        Dim IndicateY As Single
        Dim X01 As Integer

        ' The raw HDC of the paint Graphics is used for all GDI calls below and is released at the
        ' end of the handler.
        pictDC = W32.GetHdc(e.Graphics)

            With CType(sender, PictureBox)  ''pict
                ' The bitmap is copied only while pict has no Image assigned; otherwise the image
                ' copy is shown.
                If .Image Is Nothing Then
                    xhDC = CreateCompatibleDC(pictDC)
                    xhbmp = SelectObject(xhDC, hBitmap)
                    If HNewForm + pict.Width <= NewFormBitmapWidth Then
                        BitBltX0 = pict.Width
                    Else
                        BitBltX0 = NewFormBitmapWidth - HNewForm
                    End If
                    If VNewForm + pict.Height <= NewFormBitmapHeight Then
                        BitBltY0 = pict.Height
                    Else
                        BitBltY0 = NewFormBitmapHeight - VNewForm
                    End If

                    ' Same clipped copy of the visible window as in DrawSimu.
                    rop = BitBlt(pictDC, 0, 0, BitBltX0, BitBltY0, xhDC, HNewForm, VNewForm, SRCCOPY)


                    SelectObject(xhDC, xhbmp)
                    DeleteDC(xhDC)
                End If
            End With
        ' The zoom frame is drawn after the copy, so it lies on top of the plot.
        DrawRectWindow(pictDC)
        If FlagRedLineDraw = True Then
            ' X00/X01 are the origin shifted into pict coordinates by the scroll offset; a data
            ' point (x, y) maps to (X00 + (x − SmallX)·ScaleXY, X01 − (H0 − y − SmallY)·ScaleXY).
            X00 = Xorg - HNewForm
            X01 = Yorg - VNewForm
            Try
                i0 = IndicateNO
                Ii = IndexNum(i0)
                ' With Flag0, the selected trajectory is drawn as a 2-pixel red polyline through
                ' its points 0 to IndexNum.
                If Flag0 Then
                    xPen = SetPenStyle(cPenStyle.mm_PS_SOLID, 2, RGB(255, 0, 0))
                    xPenPrev = SelectObject(pictDC, xPen)
                    IndicateX = X00 + (XXa(i0, 0) - SmallX) * ScaleXY
                    IndicateY = X01 - (H0 - YYa(i0, 0) - SmallY) * ScaleXY
                    MoveToEx(pictDC, CInt(IndicateX), CInt(IndicateY), xptPrev)
                    For I = 1 To Ii
                        IndicateX = X00 + (XXa(IndicateNO, I) - SmallX) * ScaleXY
                        IndicateY = X01 - (H0 - YYa(i0, I) - SmallY) * ScaleXY
                        LineTo(pictDC, CInt(IndicateX), CInt(IndicateY))
                    Next I
                    SelectObject(pictDC, xPenPrev)
                    DeleteObject(xPen)
                End If
                'Monitor上矢印マーク赤-10画素幅
                Jr = monitorRow
                ' The marker sits at point monitorRow − 1, because rows are 1-based. The 12-pixel
                ' red pen and then the 5-pixel white pen are applied at the same point, so the
                ' white shows inside the red.
                If Jr <= IndexNum(i0) + 1 Then
                    IndicateX = X00 + (XXa(IndicateNO, Jr - 1) - SmallX) * ScaleXY
                    IndicateY = X01 - (H0 - YYa(IndicateNO, Jr - 1) - SmallY) * ScaleXY
                    xPen = SetPenStyle(cPenStyle.mm_PS_SOLID, 12, RGB(255, 0, 0))
                    xPenPrev = SelectObject(pictDC, xPen)
                    MoveToEx(pictDC, CInt(IndicateX), CInt(IndicateY), xptPrev)
                    LineTo(pictDC, CInt(IndicateX), CInt(IndicateY))
                    SelectObject(pictDC, xPenPrev)
                    DeleteObject(xPen)
                    '10画素幅矢印マーク線自体は白
                    xPen = SetPenStyle(cPenStyle.mm_PS_SOLID, 5, RGB(255, 255, 255))
                    xPenPrev = SelectObject(pictDC, xPen)
                    MoveToEx(pictDC, CInt(IndicateX), CInt(IndicateY), xptPrev)
                    LineTo(pictDC, CInt(IndicateX), CInt(IndicateY))
                    SelectObject(pictDC, xPenPrev)
                    DeleteObject(xPen)
                End If
            Catch ex As Exception
            End Try

        End If
        W32.ReleaseHdc(pictDC)
    End Sub

    ' ************************************************************************
    ' *
    ' * 機能      : 拡大枠表示マウスドラッグ中
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    ' ************************************************************************
    Private Sub DrawRectWindow(ByVal pHDC As Integer)

        Dim xPen As Integer
        Dim xPenPrev As Integer
        Dim xptPrev As Point

        ' The outline is drawn only while a zoom is being picked and a frame exists: four edges
        ' with a 2-pixel grey pen, after which the previous pen is restored and the new one
        ' deleted.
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
    ' *
    ' * 機能      : マウスダウンイベント
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    ' ************************************************************************
    Private Sub pict_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pict.MouseDown

        Dim Button As MouseButtons = e.Button
        Dim ShiftDown As Keys = ModifierKeys 'Shift key 引数は不要
        Dim X As Single = e.X
        Dim Y As Single = e.Y
        Dim JJ As Integer
        Dim J As Integer
        Dim Nnearest As Integer
        Dim Jf As Integer
        Dim Js As Integer
        Dim Jmid As Integer
        Dim Jstart As Integer
        Dim indx() As Integer
        Dim slope As Single
        Dim noline As Integer
        Dim lop As Integer
        Dim distance As Single
        Dim distance2 As Single
        Dim x0 As Single
        Dim x2 As Single
        Dim y0 As Single
        Dim y2 As Single
        Dim IndicateX As Single
        Dim x20 As Single
        Dim y20 As Single
        Try
            ' Clicks are ignored while Flagsimu is set.
            If (Flagsimu = True) Then Exit Sub
            '2009.04.08 右クリックに対応
            If Button = MouseButtons.Right Then '初期状態に戻す
                DeletePlotImage()
                FlagLineMove = False
                rectWindow = System.Drawing.Rectangle.Empty
                '再描画を行う
                pict.Refresh()
                '2009.04.22 monitor open
                If IsFormShown("monitor") = True Then
                    monitor.Show(frmMain)
                    FlagRedLineDraw = True
                    NewForm.pict.Refresh()
                End If
                Exit Sub
            End If
            OldMouseX = X  '後で PlotImageの調整のときにSetBoundsするの座標をsalveする
            OldMouseY = Y
            ' A left click while the frame is shown zooms in by Biratio around the click point.
            If FlagLineMove = True Then ''ズーム表示のとき
                ''左クリックで「元に戻す」ことができる
                ''FlagLineMove = True ==> ZoomImage画面
                DeletePlotImage()  '''これだけだとボタンを押すと画面がぱかぱかする
                FlagLineMove = False
                rectWindow = System.Drawing.Rectangle.Empty
                NewForm画面拡大表示(X, Y) ''NewFormの画面はzoomする

                ' Once B0i has reached the Biratio^4 limit, the zoom-in button is disabled.
                If Int(B0i) = Int(Biratio ^ 4) Then frmMain.拡大ToolStripButton1.Enabled = False
            Else  'FlagLineMove False ==> plot完了
                ' With flg(1), holding the button lets pict_MouseMove drag the monitor arrow.
                If flg(1) = True Then
                    FlagpictMove = True
                End If

                If IsFormShown("monitor") = False Then Exit Sub
                ''マウスでクリックした点の計測(x,y)座標      HNewForm = Nの場合
                IndicateX = SmallX + (X + HNewForm - Xorg) / ScaleXY
                If IndicateX < x00 Or IndicateX > X1(NP) Then
                    ''矢印位置指定X軸の範囲外 folw量データがないとき x00を変化させているので
                    '' x00が変化しない場合
                    Exit Sub
                End If
                ' For each trajectory whose last x reaches IndicateX, finds indx(J) with XXa(J,
                ' indx) ≤ IndicateX < XXa(J, indx + 1). Trajectories that never reach it keep
                ' indx(J) = 0.
                ReDim indx(Ns)
                ' The search starts at 10% of the points; afterwards slope holds the fraction
                ' found on the previous trajectory and seeds the guess for the next one.
                slope = 0.1
                For J = 1 To Ns
                    If XXa(J, IndexNum(J)) >= IndicateX Then
                        JJ = CInt(IndexNum(J) * slope)
                        Jf = JJ
                        ' Points within 1 unit of x00 are skipped, so the proportional guess below
                        ' does not divide by zero or a tiny width.
                        Do While (XXa(J, Jf) <= x00 + 1)
                            Jf = Jf + 1
                        Loop
                        ' Proportional guess that assumes x grows evenly from x00. Example: Jf 10,
                        ' XXa = x00 + 20 and IndicateX = x00 + 50 give an estimate of 25.
                        Nnearest = CInt(Jf * (IndicateX - x00) / (XXa(J, Jf) - x00))
                        If Nnearest < IndexNum(J) Then
                            Js = Nnearest
                            Do While (XXa(J, Js) <= x00 + 1)
                                Js = Js + 1
                            Loop
                            Jmid = CInt(Js * (IndicateX - x00) / (XXa(J, Js) - x00))
                            If Jmid >= IndexNum(J) Then
                                Nnearest = IndexNum(J)
                                Jmid = Nnearest
                            End If
                        Else
                            Nnearest = IndexNum(J)
                            Jmid = JJ
                        End If
                        ' If both guesses lie on the same side of IndicateX, the scan starts at
                        ' Jmid; otherwise they bracket it and the scan starts midway between them.
                        If (XXa(J, Nnearest) - IndicateX) * (XXa(J, Jmid) - IndicateX) >= 0 Then
                            Jstart = Jmid
                        Else
                            Jstart = (Nnearest + Jmid) / 2
                        End If

                        Jf = Jstart
                        ' Linear scan forward from the start point, or backward if the start is
                        ' already past IndicateX, until the bracketing segment is found.
                        If XXa(J, Jstart) <= IndicateX Then

                            Do
                                If (XXa(J, Jf) <= IndicateX And XXa(J, Jf + 1) > IndicateX) Then
                                    indx(J) = Jf
                                    slope = Jf / IndexNum(J)
                                    Exit Do
                                End If
                                Jf = Jf + 1
                            Loop While Jf < IndexNum(J)
                        Else
                            Do
                                If (XXa(J, Jf) <= IndicateX And XXa(J, Jf + 1) > IndicateX) Then
                                    indx(J) = Jf
                                    slope = Jf / IndexNum(J)
                                    Exit Do
                                End If
                                Jf = Jf - 1
                            Loop While Jf >= 0
                        End If
                    End If

                Next J

                x20 = IndicateX
                ' Click y converted to data units, the inverse of the paint mapping.
                y20 = ((H0 - SmallY - (Yorg - (Y + VNewForm)) / ScaleXY))
                ' Defaults: trajectory 1 with distance 10, so the selection below (distance ≤ 5)
                ' is not made unless a segment is actually measured.
                noline = 1
                distance = 10
                ' SLG2 is evaluated against each trajectory's bracketing segment and the smallest
                ' result picks noline; segments with zero x width are skipped.
                If XXa(1, indx(1)) <> XXa(1, indx(1) + 1) Then
                    distance = SLG2(XXa(1, indx(1)), YYa(1, indx(1)), XXa(1, indx(1) + 1), YYa(1, indx(1) + 1), x20, y20, 3)
                    For lop = 2 To Ns
                        If XXa(lop, indx(lop)) <> XXa(lop, indx(lop) + 1) Then
                            distance2 = SLG2(XXa(lop, indx(lop)), YYa(lop, indx(lop)), XXa(lop, indx(lop) + 1), YYa(lop, indx(lop) + 1), x20, y20, 3)
                            If distance > distance2 Then
                                distance = distance2
                                noline = lop
                            End If
                        End If
                    Next lop

                    ' The chosen segment is converted to bitmap pixels and measured again against
                    ' the click shifted by the scroll offset, so the ≤ 5 test below is in pixels.
                    x0 = Xorg + (XXa(noline, indx(noline)) - SmallX) * ScaleXY
                    y0 = Yorg - (H0 - YYa(noline, indx(noline)) - SmallY) * ScaleXY
                    x2 = Xorg + (XXa(noline, indx(noline) + 1) - SmallX) * ScaleXY
                    y2 = Yorg - (H0 - YYa(noline, indx(noline) + 1) - SmallY) * ScaleXY
                    ''矢印位置決定Off
                    distance = SLG2(x0, y0, x2, y2, X + HNewForm, Y + VNewForm, 3)
                End If
                ' Within 5 pixels, the trajectory and its segment's 1-based row are selected, and
                ' the monitor shows that trajectory number.
                If distance <= 5 Then
                    IndicateNO = noline
                    monitorRow = indx(noline) + 1
                    pict.Refresh()
                    With monitor
                        .txtNum.Text = IndicateNO.ToString()
                        .txtNum.Refresh()
                        .FlexibleGridShow(True)
                    End With

                End If
                ' The monitor grid is moved to monitorRow in every case; grid rows are 0-based, so
                ' the index is one less.
                With monitor.FGrid
                    .CurrentCell = .Rows(monitorRow - 1).Cells(0)
                    .FirstDisplayedScrollingRowIndex = monitorRow - 1
                    .Select()
                End With
                Exit Sub
            End If 'FlagLineMove = True Then
        Catch
            ' Any error in the click handling abandons it silently.
            Exit Sub
        End Try

    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : マウスアップイベント
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    ' ************************************************************************
    Private Sub pict_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pict.MouseUp
        '/* マウス＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊
        Dim Button As MouseButtons = e.Button
        Dim Shift As Keys = ModifierKeys
        Dim X As Single = e.X
        Dim Y As Single = e.Y

        ' Ends the arrow drag that a left click started.
        FlagpictMove = False
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : マウスムーブイベント
    ' * 
    ' * 
    ' * 備考      : ズーム枠の移動, 計算過程表示の矢印位置の移動
    ' *  
    ' ************************************************************************
    Private Sub pict_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim X As Single = e.X
        Dim Y As Single = e.Y
        Dim I As Integer
        Dim IndicateX As Single

        If (Flagsimu = True) Then Exit Sub
        ' While a zoom is being picked the frame follows the mouse. It is the part of the view
        ' that the zoom by Biratio will fill, centred on the mouse.
        If FlagLineMove = True Then
            rectWindow = New Rectangle(CInt(X - LC), CInt(Y - LD), 2 * LC, 2 * LD)
            pict.Refresh()
            Exit Sub
        End If
        ' With flg(1), the status bar shows the pointer position in data units with three
        ' decimals.
        If flg(1) = True Then
            frmMain.StatusStrip1.Items(2).Text = "( X , Y )=( " & (SmallX + (X + HNewForm - Xorg) / ScaleXY).ToString("####0.000") & " , " & (SmallY + (Yorg - (Y + VNewForm)) / ScaleXY).ToString("####0.000") & " )"
        End If
        ' Dragging with the button down moves the monitor's arrow along trajectory IndicateNO.
        If FlagpictMove = False Or Flag0 = False Then Exit Sub
        If IsFormShown("monitor") = False Then Exit Sub
        IndicateX = SmallX + (X + HNewForm - Xorg) / ScaleXY
        ' I stops at the last point left of the mouse, or at the end point.
        For I = 0 To IndexNum(IndicateNO) - 1
            If XXa(IndicateNO, I + 1) > IndicateX Then Exit For
        Next I
        ' pict is redrawn and the grid moved only when the row changes. Example: points at x 0, 10
        ' and 20 with IndicateX 15 stop at I = 1, giving row 2.
        If I + 1 = monitorRow Then Exit Sub
        monitorRow = I + 1
        pict.Refresh()
        With monitor.FGrid
            .CurrentCell = .Rows(monitorRow - 1).Cells(0)
            .FirstDisplayedScrollingRowIndex = monitorRow - 1
        End With
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : 水平位置スケールバーの描画
    ' * 
    ' * 
    ' * 備考      : なし
    ' *
    ' ************************************************************************

    Private Sub PSH0_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PSH0.Paint
        Dim I As Integer
        With CType(sender, Panel)
            Dim mojiFont As Font
            mojiFont = New Font("ＭＳ Ｐゴシック", 9)
            ' Top border, then Grd + 1 ticks Grdpitch0·B0i pixels apart, starting at Xorg −
            ' HNewForm so they follow the scrolled plot. Each tick is labelled SmallX + pitchXY·I,
            ' 10 pixels to its left.
            e.Graphics.DrawLine(Pens.Black, 0, 0, .Width, 0)
            For I = 0 To Grd
                e.Graphics.DrawLine(Pens.Black, -HNewForm + Xorg + Grdpitch0 * I * B0i, 5, -HNewForm + Xorg + Grdpitch0 * I * B0i, 0)
                e.Graphics.DrawString((SmallX + pitchXY * I).ToString(), mojiFont, Brushes.Black, -HNewForm + Xorg + Grdpitch0 * I * B0i - 10, 0 + 10 * m_SCY)

            Next I
        End With
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : 垂直位置スケールバーの描画
    ' * 
    ' * 
    ' * 備考      : なし
    ' *
    ' ************************************************************************
    Private Sub PSV0_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PSV0.Paint
        Dim I As Integer

        With CType(sender, Panel)
            Dim mojiFont As Font
            mojiFont = New Font("ＭＳ Ｐゴシック", 9)

            ' Axis line at PX1org, with ticks from x 25 to 30 rising from Yorg − VNewForm,
            ' Grdpitch0·B0i pixels apart.
            e.Graphics.DrawLine(Pens.Black, PX1org, 0, PX1org, .Height)
            For I = 0 To Grd
                e.Graphics.DrawLine(Pens.Black, 25, -VNewForm + Yorg - Grdpitch0 * I * B0i, 30, -VNewForm + Yorg - Grdpitch0 * I * B0i)  '4 / 7: PSV0.VScale
                Dim sylocate As Integer = -VNewForm + Yorg - Grdpitch0 * I * B0i - 5 * m_SCY
                Dim sxlocate As Integer
                ' Labels are roughly right-aligned by moving left 6 pixels per extra digit: one
                ' digit at x 13, four or more at −5.
                If SmallY + pitchXY * I <= 9 Then
                    sxlocate = 13
                ElseIf SmallY + pitchXY * I <= 99 Then
                    sxlocate = 7
                ElseIf SmallY + pitchXY * I <= 999 Then
                    sxlocate = 1
                Else
                    sxlocate = -5
                End If
                e.Graphics.DrawString((SmallY + pitchXY * I).ToString(), mojiFont, Brushes.Black, sxlocate, sylocate)

            Next I

        End With

    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : formの閉状態
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    ' ************************************************************************
    ''' <summary>
    ''' formの閉状態
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mnuClose_Click()
        Me.Close()
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : アプリケーションの閉状態
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    ' ************************************************************************
    Private Sub mnuExit_Click()
        FileExit()
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      :　新規データ
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    ' ************************************************************************
    Private Sub mnuNew_Click()
        FileNew()
    End Sub

    ' ************************************************************************
    ' *
    ' * 機能      : 座標原点の取得
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    ' ************************************************************************
    Private Sub GetCoordinateOrigin()
        '' NewFormの再描画 :画面S0=S+Hで土質モデル座標　（x00,0)を画面座標（Xorg,Yorg)
        Dim Toff2 As Single
        Dim sLn As Integer
        Dim Xoff As Integer
        Dim Yoff As Integer
        Dim X00 As Integer
        Dim Y00 As Integer

        sLn = 0
        ''Grdpitch0 スケール１目盛の画素数
        ''CSngでConversion Int を使わないのでiny目盛は整数目盛になる
        Toff2 = CSng(Grdpitch0 / pitchXY)  ''Grdpitch0 = 画面の1デシメートルの画素数
        ''NewFormXorgOffset, NewFormYorgOffset     オフセット
        X00 = NewFormXorgOffset
        Y00 = MaxScaleHeight - NewFormYorgOffset  ''元の画面だから

        Xoff = NewFormXorgOffset
        Yoff = MaxScaleHeight - NewFormYorgOffset  ''元の画面だから

        ' Uses the middle entry of X1/Y1 (index (NP + 1) / 2) as the point to centre the view on.
        sLn = CInt((NP + 1) / 2)

        ' Position of that point on the unzoomed screen, relative to the unzoomed origin.
        Dim loc11 As Integer = CSng(X00 + (X1(sLn) - SmallX) * Toff2)
        Dim loc12 As Integer = CSng(Y00 - (Y1(sLn) - SmallY) * Toff2)
        ' The origin is placed so that this point, magnified by B0i about the origin, lands at the
        ' bitmap centre.
        Xorg = NewFormBitmapWidth / 2 - (loc11 - Xoff) * B0i

        Yorg = NewFormBitmapHeight / 2 - (loc12 - Yoff) * B0i
        ' Scroll offset that puts the bitmap centre at the view centre. Example: bitmap 2000 wide
        ' and MaxScaleWidth 1000 give HNewForm 500.
        HNewForm = -(-NewFormBitmapWidth / 2 + MaxScaleWidth / 2)
        VNewForm = -(-NewFormBitmapHeight / 2 + MaxScaleHeight / 2)
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : ズーム表示ルーティン
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    Public Sub NewForm画面拡大表示(ByVal x As Single, ByVal y As Single)

        Dim HO As Single
        Dim VO As Single
        Dim W0 As Integer
        Dim H0 As Integer
        Dim Xorg0 As Integer
        Dim Yorg0 As Integer

        ' Zooming in always shows the scale bars.
        PSM0.Visible = True
        PSM0.BringToFront()
        PSH0.Visible = True
        PSV0.Visible = True

        ' If B0i's integer part passes Biratio^4, it is clamped to that limit and the routine
        ' returns without rebuilding the bitmap.
        B0i = B0i * Biratio
        
        If Int(B0i) > Int(Biratio ^ 4) Then
            B0i = Biratio ^ 4
            Exit Sub
        End If
        ' The old origin is kept so the click can be mapped into the new bitmap.
        Xorg0 = Xorg
        Yorg0 = Yorg
        W0 = CInt(XY0max * B0i + NewFormXorgOffset * 2)
        H0 = CInt(XY0max * B0i + NewFormYorgOffset * 2)  'NewFormXorgOffset = NewFormYorgOffset
        ' CreateBitmap may return a smaller bitmap (5000-pixel cap or failed allocation);
        ' comparing sizes below selects the placement.
        CreateBitmap(W0, H0)
        ScaleXY = CSng(Grdpitch0 / pitchXY * B0i)

        ' At full size, the plot sits at the offsets and the scroll brings the clicked point,
        ' magnified by Biratio, to the view centre. Example: view 1000, click x 600, HNewForm 0,
        ' Xorg0 100, Biratio 2 and new Xorg 100 give HO −600, so HNewForm is 600.
        If W0 = NewFormBitmapWidth And H0 = NewFormBitmapHeight Then
            '' 最大限度になった場合
            Xorg = NewFormXorgOffset
            Yorg = NewFormBitmapHeight - NewFormYorgOffset
            HO = CSng((MaxScaleWidth / 2 - (x + HNewForm - Xorg0) * Biratio) - Xorg)
            VO = CSng((MaxScaleHeight / 2 - (y + VNewForm - Yorg0) * Biratio) - Yorg)
        Else
            ' With a smaller bitmap, the origin moves so the clicked point lands at the bitmap
            ' centre, and the view is centred on the bitmap.
            Xorg = NewFormBitmapWidth / 2 - (x + HNewForm - Xorg0) * Biratio
            Yorg = NewFormBitmapHeight / 2 - (y + VNewForm - Yorg0) * Biratio
            HO = CSng(-NewFormBitmapWidth / 2 + MaxScaleWidth / 2)
            VO = CSng(-NewFormBitmapHeight / 2 + MaxScaleHeight / 2)
        End If
        ' HO/VO are the bitmap's position within the view; the scroll offsets are their negation.
        HNewForm = CInt(-HO)
        VNewForm = CInt(-VO)
        ' Both layers are redrawn into the new bitmap, outline first and trajectories over it; the
        ' bars are redrawn only when flg(1) is set and B0i > 1.
        NewForm.NewForm斜面形状描画()
        NewForm.NewForm軌跡拡大縮小表示()
        If flg(1) = True And B0i > 1 Then
            PSV0.Refresh()
            PSH0.Refresh()
        End If
        '2009.04.22 追加
        If IsFormShown("monitor") = True Then
            monitor.Show(frmMain)
            FlagRedLineDraw = True
            NewForm.pict.Refresh()
        End If
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : ズーム表示縮小
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    Public Sub NewForm画面縮小表示()
        Dim VO As Single
        Dim HO As Single
        Dim X As Single
        Dim Y As Single
        Dim Xorg0 As Integer
        Dim Yorg0 As Integer
        Dim W0 As Integer
        Dim H0 As Integer

        ' Current view centre in bitmap coordinates, which is kept in view while zooming out.
        X = (HNewForm + MaxScaleWidth / 2)
        Y = (VNewForm + MaxScaleHeight / 2)
        Xorg0 = Xorg
        Yorg0 = Yorg

        ' While B0i stays above 1, a smaller bitmap is built with the same placement rules as
        ' zooming in but dividing by Biratio; otherwise the view returns to the unzoomed layout
        ' with the bars hidden.
        B0i = B0i / Biratio
        If B0i > 1 Then

            W0 = CInt(XY0max * B0i + NewFormXorgOffset * 2)
            H0 = CInt(XY0max * B0i + NewFormYorgOffset * 2)  'NewFormXorgOffset = NewFormYorgOffset
            CreateBitmap(W0, H0)
            If W0 = NewFormBitmapWidth And H0 = NewFormBitmapHeight Then
                '' 画面いっぱい
                Xorg = NewFormXorgOffset
                Yorg = NewFormBitmapHeight - NewFormYorgOffset
                HO = CSng(MaxScaleWidth / 2 - (X - Xorg0) / Biratio - Xorg)
                VO = CSng(MaxScaleHeight / 2 - (Y - Yorg0) / Biratio - Yorg)
            Else
                '' 画面いっぱいではない
                Xorg = NewFormBitmapWidth / 2 - (X - Xorg0) / Biratio     ''NewFormBitmapWidthの幅の裏画面の幅
                Yorg = NewFormBitmapHeight / 2 - (Y - Yorg0) / Biratio
                HO = CSng(-NewFormBitmapWidth / 2 + MaxScaleWidth / 2)                       ''裏画面の幅の半分から表示画面の半分を減じた量
                VO = CSng(-NewFormBitmapHeight / 2 + MaxScaleHeight / 2)
            End If
        Else
            B0i = 1
            'newform中心がOrg
            PSM0.Visible = False
            PSH0.Visible = False
            PSV0.Visible = False
            CreateBitmap(MaxScaleWidth, MaxScaleHeight)      ''ずれている可能性あり
            Xorg = NewFormXorgOffset
            Yorg = MaxScaleHeight - NewFormYorgOffset
            HO = 0
            VO = 0
        End If
        ' The scale is recomputed after B0i changes and before redrawing, because the trajectory
        ' drawing uses ScaleXY.
        ScaleXY = CSng(Grdpitch0 / pitchXY * B0i)
        VNewForm = CInt(-VO)
        HNewForm = CInt(-HO)
        NewForm.NewForm斜面形状描画()
        NewForm.NewForm軌跡拡大縮小表示()
        If B0i > 1 Then
            PSV0.Refresh()
            PSH0.Refresh()
        End If
        '2009.04.22追加
        If IsFormShown("monitor") = True Then
            FlagRedLineDraw = True
            NewForm.pict.Refresh()
        End If
        ' After zooming out, another zoom-in is always possible.
        frmMain.拡大ToolStripButton1.Enabled = True
    End Sub

    ' ************************************************************************
    ' *
    ' * 機能      : 全体表示
    ' * 
    ' * 
    ' * 備考      : なし
    ' ************************************************************************
    Public Sub NewForm画面全体表示()
        ' Does nothing unless flg(1) is set.
        If flg(1) = False Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        PSM0.Visible = False
        PSH0.Visible = False
        PSV0.Visible = False

        ' Unzoomed layout: B0i 1, bitmap the size of the panel, origin at the offsets, no scroll.
        B0i = 1
        'newform中心がOrg
        ScaleXY = CSng(Grdpitch0 / pitchXY * B0i)
        CreateBitmap(MaxScaleWidth, MaxScaleHeight)      ''ずれている可能性あり
        Xorg = NewFormXorgOffset
        Yorg = MaxScaleHeight - NewFormYorgOffset
        VNewForm = 0
        HNewForm = 0
        NewForm.NewForm斜面形状描画()
        NewForm.NewForm軌跡拡大縮小表示()
        Me.Cursor = Cursors.Default
        If IsFormShown("monitor") = True Then
            FlagRedLineDraw = True
            NewForm.pict.Refresh()
        End If
        frmMain.拡大ToolStripButton1.Enabled = True
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      :斜面の描画
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    ' ************************************************************************
    Public Sub NewForm斜面形状描画()

        Dim No As ZahyoDef

        ' Fixed values for No's four fields are passed on every call; Grd is passed for both axes
        ' and XY0max for both extents, so the grid is square.
        No.HX = 6
        No.HY = 10
        No.VX = 18
        No.VY = 6
        Call 斜面形状描画(hBitmap, pict, Xorg, Yorg, Grdpitch0, Grd, Grd, XY0max, XY0max, NewFormBitmapWidth, NewFormBitmapHeight, B0i, No)
        pict.Refresh()
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : 軌跡の描画
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    ' ************************************************************************
    Public Sub NewForm軌跡拡大縮小表示()
        ' Trajectories are drawn into hBitmap with the current origin and ScaleXY, so both must be
        ' set before this call.
        Call 軌跡拡大縮小表示(hBitmap, pict, Xorg, Yorg, ScaleXY)
        pict.Refresh()
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : グラフの描画
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    ' ************************************************************************
    Public Sub NewFormPlot画面初期グリッド描画()
        ' Grid only, over the whole current bitmap size.
        Call Plot画面初期グリッド描画(hBitmap, NewFormBitmapWidth, NewFormBitmapHeight)
        pict.Refresh()
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : formの表示中
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    ' ************************************************************************
    Private Sub plotform_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The first draw happens here; FlagFormShown is set afterwards, so later resizes take the
        ' ResizeDraw path.
        FlagBitmapReady = True
        DrawBitmap()
        pict.Refresh()

        plotformActivate = True
        FlagFormShown = True
    End Sub

    ' ************************************************************************
    ' *
    ' * 機能      : 新しいfile読込みのときしか　DrawBitmap  Callされない
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    Public Sub DrawBitmap()

        ' Content depends on the flags: with all four flg set, the outline plus trajectories when
        ' Flag0; with only flg(1), the outline; otherwise the empty grid.
        If flg(0) = True And flg(1) = True And flg(2) = True And flg(3) = True Then
            NewForm斜面形状描画()
            If Flag0 = True Then NewForm軌跡拡大縮小表示()
        ElseIf flg(1) = True Then
            NewForm斜面形状描画()
        Else
            NewFormPlot画面初期グリッド描画()
        End If
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : 図形印刷
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    Public Sub MakePlotImage()
        Dim bi As BITMAPINFO
        Dim G2 As Graphics = Nothing
        Dim xCreated As Integer
        Dim xhSavedDC As Integer
        Dim xhSavedBMP As Integer '' plotHdc を利用
        Dim xhOldDC As Integer
        Dim xhOldBMP As Integer '' NewformHdc  を利用
        Dim lpBits As Integer
        ' Without a bitmap there is nothing to copy.
        If hBitmap = 0 Then Exit Sub
        G2 = NewForm.pict.CreateGraphics
        Dim plotHdc As Integer = W32.GetHdc(G2)
        '' New Bitmapの作成
        bi.Initialize()
        '' With の中では Infoを付与しない   名前空間を考慮
        bi.bmiHeader.biSize = Marshal.SizeOf(bi.bmiHeader)
        ' A 24-bit DIB the size of pict receives the visible window.
        bi.bmiHeader.biBitCount = 24
        bi.bmiHeader.biHeight = pict.Height
        bi.bmiHeader.biWidth = pict.Width

        bi.bmiHeader.biPlanes = 1
        bi.bmiHeader.biCompression = 0

        xCreated = CreateDIBSection(plotHdc, bi, 0, lpBits, 0, 0)
        xhSavedDC = CreateCompatibleDC(plotHdc)  '' NewformHdc
        xhSavedBMP = SelectObject(xhSavedDC, hBitmap)
        xhOldDC = CreateCompatibleDC(plotHdc)
        xhOldBMP = SelectObject(xhOldDC, xCreated)
        ' The target is filled white first, so any strip past the bitmap's edge, when the copy is
        ' clipped, stays white.
        PatBlt(xhOldDC, 0, 0, pict.Width, pict.Height, WHITENESS)
        Dim BitBltX0 As Integer
        Dim BitBltY0 As Integer
        If HNewForm + pict.Width <= NewFormBitmapWidth Then
            BitBltX0 = pict.Width
        Else
            BitBltX0 = NewFormBitmapWidth - HNewForm
        End If
        If VNewForm + pict.Height <= NewFormBitmapHeight Then
            BitBltY0 = pict.Height
        Else
            BitBltY0 = NewFormBitmapHeight - VNewForm
        End If
        ' Same clipped copy of the window at (HNewForm, VNewForm) as in pict_Paint.
        Dim rop1 As Integer = BitBlt(xhOldDC, 0, 0, BitBltX0, BitBltY0, xhSavedDC, HNewForm, VNewForm, SRCCOPY)
        ' Both DCs give back their original objects and are deleted before xCreated is converted.
        SelectObject(xhSavedDC, xhSavedBMP)
        DeleteDC(xhSavedDC)

        SelectObject(xhOldDC, xhOldBMP)
        DeleteDC(xhOldDC)
        ' Any previous image copy is disposed before the new one replaces it.
        DeletePlotImage()
        ''建設に成功 後 PlotImage に渡す
        PlotImage = W32.ImageFromHbitmap(xCreated)
        DeleteObject(xCreated)
        W32.ReleaseHdc(plotHdc)
        NewForm.pict.Image = PlotImage
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : NewForm.Pictureの画像を消去
    ' * 
    ' * 
    ' * 備考      : なし
    ' *  
    Private Sub DeletePlotImage()
        ' Does nothing when there is no image; otherwise it disposes the image and clears
        ' NewForm.pict.Image, so no disposed image stays assigned.
        If Not (PlotImage Is Nothing) Then
            PlotImage.Dispose()
            PlotImage = Nothing
            NewForm.pict.Image = Nothing
        End If
    End Sub
    ' ************************************************************************
    ' *
    ' * 機能      : 使用bitmapの作成
    ' *  
    ' ************************************************************************
    Public Sub CreateBitmap(ByVal nWidth As Integer, ByVal nHeight As Integer)

        Dim bi As BITMAPINFO
        Dim G2 As Graphics = Nothing
        Dim P1 As Integer
        Dim XWidth As Integer = nWidth
        Dim Yheight As Integer = nHeight

        ' The old bitmap is deleted first, so hBitmap must not be selected into a live DC when
        ' this is called.
        If hBitmap <> 0 Then
            DeleteObject(hBitmap)
            hBitmap = 0
        End If
        ' Each side is capped at 5000 pixels.
        If XWidth > 5000 Then XWidth = 5000
        If Yheight > 5000 Then Yheight = 5000

        G2 = pict.CreateGraphics
        Dim hScreenDC As Integer = W32.GetHdc(G2)
        Dim pVoid As Integer = CInt(0) ''CIntはかかせない. Warningが発生
        ' If CreateDIBSection fails, both sides shrink by 10% and it tries again. Example: 5000
        ' becomes 4500, then 4050.
        Do
            '' bitmapの作成
            'initすることで数値をセットすることが必要な項目をセット

            bi.Initialize()
            '' With の中では Infoを付与しない   名前空間を考慮

            bi.bmiHeader.biSize = Marshal.SizeOf(bi.bmiHeader)
            ' 32-bit DIB; a positive biHeight makes it a bottom-up bitmap.
            bi.bmiHeader.biBitCount = 32

            bi.bmiHeader.biHeight = Yheight
            bi.bmiHeader.biWidth = XWidth

            bi.bmiHeader.biPlanes = 1
            bi.bmiHeader.biCompression = 0

            P1 = CreateDIBSection(hScreenDC, bi, 0, pVoid, 0, 0)
            If P1 Then Exit Do
            XWidth = CInt(XWidth * 0.9)
            Yheight = CInt(Yheight * 0.9)
        Loop While P1 = False

        ' The size actually created is stored; callers compare it with the requested size to
        ' detect a cap or shrink.
        NewFormBitmapWidth = XWidth
        NewFormBitmapHeight = Yheight
        hBitmap = P1  ''ここでCInt P1 はいらない. 

        W32.ReleaseHdc(hScreenDC)
    End Sub
End Class
