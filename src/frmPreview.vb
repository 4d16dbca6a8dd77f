' Print preview window: it renders PrintDocument1 through PrintPreviewControl1, lets the user page
' through and zoom the preview, and sends a chosen page range to a printer. Load copies printer
' settings from frmMain, sets the output mode, runs PageSetting and ResetPrintVar, then attaches
' the document. Each render pass ends in EndPrint, which puts the control and the page label back
' on StartPage. ZoomRate mirrors the control's zoom so the combo, the step buttons and Ctrl+wheel
' all start from the shown value, while FlagCombo mutes the combo handler during changes made in
' code. Window bounds are kept in shared fields so the next instance reopens where this one
' closed.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Public Class frmPreview

    ''' <summary>
    ''' While True, ComboScale_SelectedIndexChanged returns at once; it is set around Load's setup
    ''' and around printing.
    ''' </summary>
    Private FlagCombo As Boolean
    ''' <summary>
    ''' Zoom factor where 1 means 100%; every handler that changes it keeps it within 0.1 to 5.
    ''' </summary>
    Private ZoomRate As Single

    ''' <summary>
    ''' Shared, so these values outlive the form: FormClosing writes them and the next Load in the
    ''' same process reads them.
    ''' </summary>
    Private Shared frmPreviewLeft As Integer
    Private Shared frmPreviewTop As Integer
    Private Shared frmPreviewWidth As Integer
    Private Shared frmPreviewHeight As Integer
    Private Shared frmPreviewWindowState As FormWindowState
    ''' <summary>
    ''' Stays False until the first Load finishes, which selects the first-open layout.
    ''' </summary>
    Private Shared FlagfrmPreviewOnceLoad As Boolean
    Private PageCount As Integer
    Dim printFont As Font = New Font("Arial", 400, FontStyle.Bold)
    Private WM_VSCROLL As Integer = 277
    Private SB_PAGEUP As Integer = 2
    Private SB_PAGEDOWN As Integer = 3
    Private SB_ENDSCROLL As Integer = 8

    ''' <summary>
    ''' Zero-based index of the page shown; the label shows StartPage + 1 over m_TotalPageNum.
    ''' </summary>
    Private StartPage As Integer
    ''' <summary>
    ''' True only while a PrintPage call runs; the print tick does nothing while it is set.
    ''' </summary>
    Private FlagPrintBusy As Boolean

    ''' <summary>
    ''' Smallest size remembered; smaller normal-state bounds are saved as these values.
    ''' </summary>
    Private Const MinHeight As Integer = 235
    Private Const MinWidth As Integer = 310

    Private Sub frmPreview_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmPreviewWindowState = Me.WindowState
        ' A minimized window's Bounds do not give its normal size, so RestoreBounds is used
        ' instead; a window 200 wide is saved as 310.
        Dim bounds As Rectangle = If(Me.WindowState = FormWindowState.Minimized, Me.RestoreBounds, Me.Bounds)
        frmPreviewLeft = bounds.Left
        frmPreviewTop = bounds.Top
        ' For a maximized window only the location is saved, so the last normal size is kept.
        If frmPreviewWindowState <> FormWindowState.Maximized Then
            If bounds.Width >= MinWidth Then
                frmPreviewWidth = bounds.Width
            Else
                frmPreviewWidth = MinWidth
            End If

            If bounds.Height >= MinHeight Then
                frmPreviewHeight = bounds.Height
            Else
                frmPreviewHeight = MinHeight
            End If
        End If
        ' Hands the printer settings back so a printer chosen here is the starting point in
        ' frmMain.
        frmMain.PrintDocument1.PrinterSettings = Me.PrintDocument1.PrinterSettings
    End Sub
    ''' <summary>
    ''' Forwards to W32.SendMessage; the preview's wheel handler uses it to scroll.
    ''' </summary>
    Public Shared Function SendMessage(ByVal hWnd As Integer, ByVal MSG As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        Return W32.SendMessage(hWnd, MSG, wParam, lParam)
    End Function


    Private Sub frmPreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ii As Integer

        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.DoubleBuffered = True
        Me.Opacity = 100
        ' First open: fill the working area less 10 pixels on each side, then maximize, so
        ' restoring gives that inset size.
        If FlagfrmPreviewOnceLoad = False Then
            frmPreviewWindowState = FormWindowState.Maximized
            With My.Computer.Screen.WorkingArea
                Me.SetBounds(.Left + 10, .Top + 10, .Width - 20, .Height - 20)
            End With

            Me.WindowState = FormWindowState.Maximized
        ElseIf frmPreviewWindowState = FormWindowState.Normal Or frmPreviewWindowState = FormWindowState.Minimized Then
            Me.SetBounds(frmPreviewLeft, frmPreviewTop, frmPreviewWidth, frmPreviewHeight)
        ElseIf frmPreviewWindowState = FormWindowState.Maximized Then
            Me.Location = New Point(frmPreviewLeft, frmPreviewTop)
            Me.WindowState = frmPreviewWindowState
        End If

        FlagfrmPreviewOnceLoad = True
        ' Mono lays a tool-strip text box out at the width of its text, none while it is empty.
        txtPageNum.TextBox.MinimumSize = New Size(100, 0)

        ' Mutes the combo handler while the items are filled and index 0 is selected below.
        FlagCombo = True
        PrintDocument1.PrinterSettings = frmMain.PrintDocument1.PrinterSettings
        ToolStrip1.Refresh()
        PrintPreviewControl1.Refresh()

        ii = 0
        ComboScale.Items.Clear()
        With Me.ComboScale
            .BeginUpdate()
            .Items.Add("全体の表示")
            .Items.Add("500%")
            .Items.Add("200%")
            .Items.Add("150%")
            .Items.Add("100%")
            .Items.Add("75%")
            .Items.Add("50%")
            .Items.Add("25%")
            .Items.Add("10%")
            .EndUpdate()
            ' Index 0 is the fit-whole-page entry; SelectedIndexChanged maps indices 1 to 8 onto
            ' zoom 5 down to 0.1.
            .SelectedIndex = 0
        End With

        ' The output mode depends on which caller opened the preview and is set before any page is
        ' rendered.
        If m_EnumPreviewCaller = EnumPreviewCaller.MM_frmMain Then
            m_OutPutSelect = OutPutSelect.MM_Preview
        Else
            m_OutPutSelect = OutPutSelect.MM_Result
        End If

        StartPage = 0
        FlagPrintBusy = False

        ' Page setup and the print-variable reset run before the document is attached below, so
        ' the first preview pass starts from them.
        PageSetting(PrintDocument1)

        ResetPrintVar()

        With PrintPreviewControl1
            .AutoZoom = True
            .Document = PrintDocument1
            .StartPage = StartPage
            .UseAntiAlias = True
            ' Makes the control regenerate its pages, which raises BeginPrint, PrintPage for each
            ' page and then EndPrint.
            .InvalidatePreview()
        End With
        PrintPreviewControl1.Select()
        FlagCombo = False
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Runs after every full pass, for preview or printing, and reads m_TotalPageNum as it stands
    ''' at the end of that pass.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        PrintPreviewControl1.StartPage = StartPage
        txtPageNum.Text = (StartPage + 1).ToString + "/" + m_TotalPageNum.ToString
    End Sub
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        FlagPrintBusy = True
        PrintPage(CType(sender, System.Drawing.Printing.PrintDocument), e)
        FlagPrintBusy = False
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Lets pending window messages be handled before page rendering begins.
        Application.DoEvents()
    End Sub

    Private Sub ComboScale_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboScale.KeyPress
        ' *** Local Declarations ***
        Dim intEnteredValue As Integer

        ' *** Ignore Standard Keys ***
        Select Case e.KeyChar
            ' Enter applies the typed percentage. Val reads only the leading number, so "150%"
            ' gives 150; the value is clamped to 10..500, so "5" becomes "10%" with zoom 0.1 and
            ' "250" becomes zoom 2.5.
            Case Chr(13)
                If ZoomRate > 5 Then ZoomRate = 5
                intEnteredValue = CInt(Math.Max(Integer.MinValue, Math.Min(Integer.MaxValue, Val(CType(sender, ToolStripComboBox).Text))))
                If intEnteredValue < 10 Then
                    intEnteredValue = 10
                ElseIf intEnteredValue > 500 Then
                    intEnteredValue = 500
                End If
                CType(sender, ToolStripComboBox).Text = intEnteredValue.ToString + "%"
                ZoomRate = intEnteredValue / 100
                Application.DoEvents()
                Me.PrintPreviewControl1.Zoom = ZoomRate
                e.Handled = True

            ' Backspace and the listed ranges fall through with Handled still False, so they reach
            ' the box; any other key is swallowed.
            Case Chr(8)
            Case Chr(48) To Chr(57) ' Chr(48) to Chr(57) = numbers                                            
            Case Chr(96) To Chr(105)

            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub ComboScale_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboScale.SelectedIndexChanged
        If Me.FlagCombo = True Then Exit Sub
        PrintPreviewControl1.Select()
        Select Case CType(sender, ToolStripComboBox).SelectedIndex
            ' Fit mode lets the control choose its own zoom; the other cases set the control and
            ' ZoomRate to the same fixed value.
            Case 0
                Me.PrintPreviewControl1.AutoZoom = True
            Case 1
                Me.PrintPreviewControl1.Zoom = 5   '500%
                ZoomRate = 5
            Case 2
                Me.PrintPreviewControl1.Zoom = 2  '200%
                ZoomRate = 2
            Case 3
                Me.PrintPreviewControl1.Zoom = 1.5  '150%
                ZoomRate = 1.5
            Case 4
                Me.PrintPreviewControl1.Zoom = 1  '100%
                ZoomRate = 1
            Case 5
                Me.PrintPreviewControl1.Zoom = 0.75  '75%
                ZoomRate = 0.75
            Case 6
                Me.PrintPreviewControl1.Zoom = 0.5  '50%
                ZoomRate = 0.5
            Case 7
                Me.PrintPreviewControl1.Zoom = 0.25  '25%
                ZoomRate = 0.25
            Case 8
                Me.PrintPreviewControl1.Zoom = 0.1   '10%
                ZoomRate = 0.1
        End Select
        Me.PrintPreviewControl1.Refresh()
    End Sub

    Private Sub ToolStripButton印刷_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn印刷.Click
        ' Printing is deferred to the timer tick, which stops the timer first so each start runs
        ' the tick once.
        TimerPrinter.Start()
    End Sub

    Private Sub TimerPrinter_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerPrinter.Tick
        Dim i As Integer
        Dim iFrom As Integer
        Dim iTo As Integer
        Dim prtName As String
        TimerPrinter.Stop()
        ' Ignored while a page is being rendered.
        If FlagPrintBusy = True Then Exit Sub

        Try

            FlagCombo = True

            With Me.PrintDialog1
                ' Fresh settings each time, preselecting m_PrinterName and the full range 1 to
                ' m_TotalPageNum.
                .PrinterSettings = New System.Drawing.Printing.PrinterSettings
                .Document = Me.PrintDocument1
                .AllowCurrentPage = True
                .AllowSomePages = True
                .AllowSelection = False
                .PrinterSettings.PrinterName = m_PrinterName
                .PrinterSettings.PrintRange = Printing.PrintRange.AllPages
                .PrinterSettings.MaximumPage = m_TotalPageNum
                .PrinterSettings.MinimumPage = 1
                .PrinterSettings.FromPage = 1
                .PrinterSettings.ToPage = m_TotalPageNum
                .PrinterSettings.PrintRange = Printing.PrintRange.AllPages
            End With

            If Me.PrintDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Application.DoEvents()
                ' The chosen printer is stored in m_PrinterName so the next dialog preselects it,
                ' and the output mode switches to printing before any page is rendered.
                prtName = PrintDialog1.PrinterSettings.PrinterName
                m_OutPutSelect = mPublicVar.OutPutSelect.MM_Print
                m_PrinterName = prtName

                Me.PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
                ' Page setup and the reset are repeated against the new printer settings before
                ' Print.
                PageSetting(PrintDocument1)
                Me.PrintDocument1.DocumentName = "Evlatia_document"
                ResetPrintVar()

                ' Turns the dialog's range into 1-based iFrom..iTo; the current page is StartPage
                ' + 1.
                If PrintDialog1.PrinterSettings.PrintRange = Printing.PrintRange.AllPages Then
                    iFrom = 1
                    iTo = m_TotalPageNum
                ElseIf PrintDialog1.PrinterSettings.PrintRange = Printing.PrintRange.CurrentPage Then
                    iFrom = Me.StartPage + 1
                    iTo = Me.StartPage + 1
                ElseIf PrintDialog1.PrinterSettings.PrintRange = Printing.PrintRange.SomePages Then
                    iFrom = PrintDialog1.PrinterSettings.FromPage
                    iTo = PrintDialog1.PrinterSettings.ToPage
                End If

                ' m_FlagPrint marks which pages are printed, indexed 1 to m_TotalPageNum. With 10
                ' pages and pages 3–5 chosen, 1–2 and 6–10 end False and 3–5 True.
                ReDim m_FlagPrint(m_TotalPageNum)
                For i = 1 To m_TotalPageNum
                    m_FlagPrint(i) = True
                Next
                For i = 1 To iFrom - 1
                    m_FlagPrint(i) = False
                Next
                For i = iTo + 1 To m_TotalPageNum
                    m_FlagPrint(i) = False
                Next

                ' Mono's PrintPreviewControl leaves its preview controller on the document, so the
                ' pages would go back into the preview instead of to the printer.
                Me.PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController
                ' Print raises the BeginPrint, PrintPage and EndPrint handlers, so EndPrint puts
                ' the preview back on StartPage afterwards.
                Me.PrintDocument1.Print()

            End If

        Catch ex As Exception

            ' Any failure in the dialog or in printing is shown here and not rethrown, so
            ' FlagCombo is cleared below in every case.
            Windows.Forms.MessageBox.Show(ex.Message, "エラー", _
           System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)

        End Try

        FlagCombo = False
    End Sub

    Private Sub ToolStripButton拡大_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton拡大.Click
        拡大()
    End Sub

    Private Sub ToolStripButton縮小_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton縮小.Click
        縮小()
    End Sub
    Private Sub ToolStripButton閉じる_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn閉じる.Click
        Me.Close()
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Adds 0.2 and truncates to one decimal, so each step is 0.1 to 0.2: 0.75 gives Fix(9.5) = 9,
    ''' that is 0.9; capped at 5. The combo text is set before the control's zoom.
    ''' </summary>
    Private Sub 拡大()
        ZoomRate = Fix((ZoomRate + 0.2) * 10) / 10
        If ZoomRate > 5 Then ZoomRate = 5
        Dim ZoomPercent As Integer = CInt(ZoomRate * 100)
        ComboScale.Text = ZoomPercent.ToString + "%"
        Application.DoEvents()
        PrintPreviewControl1.Zoom = ZoomRate
    End Sub
    ''' <summary>
    ''' Subtracts 0.2 and truncates: 0.75 gives Fix(5.5) = 5, that is 0.5; 0.25 gives Fix(0.5) = 0,
    ''' clamped to 0.1.
    ''' </summary>
    Private Sub 縮小()
        ZoomRate = Fix((ZoomRate - 0.2) * 10) / 10
        If ZoomRate < 0.1 Then ZoomRate = 0.1
        Dim ZoomPercent As Integer = CInt(ZoomRate * 100)
        ComboScale.Text = ZoomPercent.ToString + "%"
        Application.DoEvents()
        PrintPreviewControl1.Zoom = ZoomRate
    End Sub


    ''' <summary>
    ''' With Ctrl the wheel zooms, with a step that grows by (1 + zoom/2). One notch toward the user
    ''' (Delta -120) at zoom 1 adds 0.15, giving 1.15 and then 1.1 after truncation; the other way
    ''' gives 0.85 and then 0.8. Clamping before truncation keeps the value within 0.1..5.
    ''' </summary>
    Private Sub PrintPreviewControl1_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrintPreviewControl1.MouseWheel
        If Keys.Control = Control.ModifierKeys Then
            Dim zoom As Double = PrintPreviewControl1.Zoom
            zoom += ((-e.Delta) / 1200) * (1 + zoom / 2)
            If zoom < 0.1 Then zoom = 0.1
            If zoom > 5 Then zoom = 5
            zoom = Fix(zoom * 10) / 10
            ZoomRate = zoom
            ComboScale.Text = Int(zoom * 100).ToString + "%"
            CType(sender, PrintPreviewControl).Zoom = zoom
        Else
            ' Without Ctrl each notch scrolls one page down or up, then sends end-scroll to finish
            ' the scroll action.
            If e.Delta < 0 Then
                SendMessage(CType(sender, PrintPreviewControl).Handle, WM_VSCROLL, SB_PAGEDOWN, IntPtr.Zero)
            Else
                SendMessage(CType(sender, PrintPreviewControl).Handle, WM_VSCROLL, SB_PAGEUP, IntPtr.Zero)
            End If
            SendMessage(CType(sender, PrintPreviewControl).Handle, WM_VSCROLL, SB_ENDSCROLL, IntPtr.Zero)
        End If
    End Sub
    ''' <summary>
    ''' AutoZoom changes Zoom when the control is resized, so ZoomRate is read back for the step
    ''' buttons.
    ''' </summary>
    Private Sub PrintPreviewControl1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintPreviewControl1.Resize
        ZoomRate = PrintPreviewControl1.Zoom
    End Sub


   
    Private Sub PrintPreviewControl1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' A wheel turned over the form outside the control turns pages through the buttons; a positive
    ''' Delta goes back.
    ''' </summary>
    Private Sub frmPreview_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If e.Delta > 0 Then
            Me.btn前ページ.PerformClick()
        Else
            Me.btn次ページ.PerformClick()
        End If
    End Sub

    Private Sub frmPreview_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ToolStrip1.Refresh()
    End Sub

    Private Sub btn次ページ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn次ページ.Click
        ' At the last page the increment is undone and nothing is redrawn.
        StartPage = StartPage + 1
        If StartPage > (m_TotalPageNum - 1) Then
            StartPage = (m_TotalPageNum - 1)
            Exit Sub
        End If
        txtPageNum.Text = (StartPage + 1).ToString + "/" + m_TotalPageNum.ToString
        PrintPreviewControl1.StartPage = StartPage
    End Sub

    Private Sub btn前ページ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn前ページ.Click
        ' At the first page the decrement is undone and nothing is redrawn.
        StartPage = StartPage - 1
        If StartPage < 0 Then
            StartPage = 0
            Exit Sub
        End If
        txtPageNum.Text = (StartPage + 1).ToString + "/" + m_TotalPageNum.ToString
        PrintPreviewControl1.StartPage = StartPage
    End Sub

    Private Sub btn最後のページ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn最後のページ.Click
        ' The last page's zero-based index is m_TotalPageNum - 1.
        StartPage = m_TotalPageNum - 1
        txtPageNum.Text = (StartPage + 1).ToString + "/" + m_TotalPageNum.ToString
        PrintPreviewControl1.StartPage = StartPage
    End Sub
    Private Sub btn最初のページ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn最初のページ.Click
        StartPage = 0
        txtPageNum.Text = (StartPage + 1).ToString + "/" + m_TotalPageNum.ToString
        PrintPreviewControl1.StartPage = StartPage
    End Sub

    Private Sub txtPageNum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPageNum.KeyPress
        ' *** Local Declarations ***
        Dim intEnteredValue As Integer
        ' Enter jumps to the typed page. Val reads only the leading number, so an unedited "3/10"
        ' gives 3, and typing "7" with 10 pages gives StartPage 6 and the label "7/10";
        ' out-of-range values change nothing and leave the text as typed.
        Select Case e.KeyChar
            Case Chr(13)
                intEnteredValue = CInt(Math.Max(Integer.MinValue, Math.Min(Integer.MaxValue, Val(txtPageNum.Text))))
                If intEnteredValue >= 1 And intEnteredValue <= m_TotalPageNum Then
                    StartPage = intEnteredValue - 1
                    txtPageNum.Text = (StartPage + 1).ToString + "/" + m_TotalPageNum.ToString
                    PrintPreviewControl1.StartPage = StartPage
                End If
                e.Handled = True
            ' Period, backspace and the listed ranges pass through; any other key is swallowed.
            Case Chr(46)
            Case Chr(8)
            Case Chr(48) To Chr(57) ' Chr(48) to Chr(57) = numbers                                            
            Case Chr(96) To Chr(105)
            Case Else
                e.Handled = True
        End Select
    End Sub
   
 
End Class
