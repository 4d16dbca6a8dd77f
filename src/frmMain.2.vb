' Handles the main form's commands: buttons, menu items, printing, help, text-box input filtering
' and caption mouse-down tracking. Most menu handlers just call PerformClick on the matching
' button, so that button's guards also govern the menu item. Shared module state gates commands:
' Flagsimu blocks several, and NewForm's FlagLineMove, read only when NewForm exists, blocks many.
' Printing is split: the print button only starts TimerPrinter, whose tick runs a trial pass,
' shows a print dialog bounded by m_TotalPageNum, marks the chosen pages in m_FlagPrint and calls
' Print, whose page events go to the shared PrintPage routine.
Imports Evlatia.mPrint
Imports Evlatia.mPublicVar
Imports Evlatia.mDraw

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WndProc sets this when message &amp;HA1 arrives with WParam 2 and clears it on &amp;HA1 with
    ''' any other WParam; other messages leave it unchanged.
    ''' </summary>
    Private FlagCaptionTitleMouseDown As Boolean 'タイトルキャプションのマウスダウン

    ''' <summary>
    ''' Item 0 of this strip is the hint line: entering Text1 or Text2 writes that box's input range
    ''' there, and leaving either box restores the default caption.
    ''' </summary>
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The results-list handler paints this button with ToColor(ActiveColor) and sets six other
    ''' buttons to white.
    ''' </summary>
    Friend WithEvents 分析結果一覧 As System.Windows.Forms.Button
    Friend WithEvents 照査点3分析 As System.Windows.Forms.Button
    Friend WithEvents 照査点2分析 As System.Windows.Forms.Button
    Friend WithEvents 照査点1分析 As System.Windows.Forms.Button
    Friend WithEvents 分析設定 As System.Windows.Forms.Button
    Friend WithEvents 照査点設定 As System.Windows.Forms.Button
    Friend WithEvents Frame4 As System.Windows.Forms.GroupBox
    Friend WithEvents 計算過程表示 As System.Windows.Forms.Button
    Friend WithEvents 軌跡図表示 As System.Windows.Forms.Button
    Friend WithEvents 中止 As System.Windows.Forms.Button
    Friend WithEvents 開始 As System.Windows.Forms.Button
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents Text2 As System.Windows.Forms.TextBox
    Friend WithEvents 落石条件 As System.Windows.Forms.Button
    Friend WithEvents 地形条件 As System.Windows.Forms.Button
    Friend WithEvents 初期設定 As System.Windows.Forms.Button
    Friend WithEvents Frame3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Its Value is the number of pixels by which Panel2 is pushed upward; see
    ''' VScroll1_ValueChanged.
    ''' </summary>
    Friend WithEvents VScroll1 As System.Windows.Forms.VScrollBar
    Friend WithEvents 新規作成ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 開くToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 上書き保存ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 名前を付けて保存ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 印刷ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 印刷プレビューToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 軌跡図DXF保存ToolStripButton1 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Its settings reach PrintDocument1 only after the user confirms the dialog with OK.
    ''' </summary>
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' The print button only starts this timer, so the print sequence runs from its Tick instead of
    ''' inside the click handler.
    ''' </summary>
    Friend WithEvents TimerPrinter As System.Windows.Forms.Timer

    '###########################################################################################
    '###   結果一覧
    '###########################################################################################
    Private Sub 分析結果一覧_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 分析結果一覧.Click

        ' Leaves while NewForm exists and its FlagLineMove is set. The nested Ifs matter because a
        ' single If using And would still read FlagLineMove when NewForm is Nothing. The same
        ' guard opens several handlers below.
        If Not NewForm Is Nothing Then
            If NewForm.FlagLineMove Then
                Exit Sub
            End If
        End If

        ' FlagScreen is cleared before the Flagsimu check, so a click refused because Flagsimu is
        ' set still leaves FlagScreen False.
        FlagScreen = False
        If Flagsimu = True Then Exit Sub

        ' When the result form is already shown, the click does nothing more: no other form closes
        ' and no button color changes.
        If IsFormShown("result") = True Then Exit Sub 'Formが表示されていたら終了

        ' monitor closes on its own test, but the ElseIf chain closes only the first shown of
        ' plotform, EHtable and table; with EHtable and table both shown, only EHtable closes.
        If IsFormShown("monitor") = True Then monitor.Close()
        If IsFormShown("plotform") = True Then
            Call NewForm.Close()
        ElseIf IsFormShown("EHtable") = True Then
            Call EHtable.Close()
        ElseIf IsFormShown("table") = True Then
            Call table.Close()
        End If

        軌跡図表示.BackColor = Color.White
        照査点設定.BackColor = Color.White
        分析設定.BackColor = Color.White
        照査点1分析.BackColor = Color.White
        照査点2分析.BackColor = Color.White
        照査点3分析.BackColor = Color.White
        分析結果一覧.BackColor = ToColor(ActiveColor)

        ' Setting MdiParent before Show opens Result inside this form's MDI client area.
        Result.MdiParent = Me
        Result.Show()

    End Sub


    '###########################################################################################
    '    印刷プレビュー
    '###########################################################################################
    Private Sub pd_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' pd_PrintPage has no Handles clause, so it runs only for a document it is attached to
        ' with AddHandler; it forwards the same way PrintDocument1_PrintPage does.
        PrintPage(CType(sender, System.Drawing.Printing.PrintDocument), e)
    End Sub

    ''' <summary>
    ''' Opens frmPreview modally, owned by this form, after the Flagsimu and FlagLineMove guards.
    ''' </summary>
    Private Sub 印刷プレビューToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 印刷プレビューToolStripButton1.Click

        '---印刷プレビュー中は終了
        If Flagsimu = True Then Exit Sub

        If Not NewForm Is Nothing Then
            If NewForm.FlagLineMove Then
                Exit Sub
            End If
        End If

        ' Set before ShowDialog so m_EnumPreviewCaller already reads MM_frmMain while the preview
        ' runs.
        m_EnumPreviewCaller = EnumPreviewCaller.MM_frmMain
        frmPreview.ShowDialog(Me)

    End Sub

    '##########################################################################################
    '    印刷メニュー
    '##########################################################################################
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Processes pending window messages before the first page is produced.
        Application.DoEvents()
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Each page is drawn by the shared PrintPage routine, which is given the document as its
        ' first argument.
        PrintPage(CType(sender, System.Drawing.Printing.PrintDocument), e)
    End Sub

    ''' <summary>
    ''' Prints nothing itself: after the guards it starts TimerPrinter, and TimerPrinter_Tick does
    ''' the work.
    ''' </summary>
    Private Sub 印刷ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 印刷ToolStripButton1.Click

        '---印刷中は終了
        If Flagsimu = True Then Exit Sub

        If Not NewForm Is Nothing Then
            If NewForm.FlagLineMove Then
                Exit Sub
            End If
        End If

        Me.TimerPrinter.Start()
    End Sub
    Private Sub TimerPrinter_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerPrinter.Tick
        ' Stopping the timer first makes each Start produce one run. It also keeps further ticks
        ' from re-entering while the modal print dialog is open, since a WinForms timer keeps
        ' ticking inside a modal message loop.
        CType(sender, Timer).Stop()

        Dim StartPage As Integer
        Dim i As Integer
        Dim EndPage As Integer

        Try
            '---印刷開始処理時のテストプリント処理---/
            m_FlagTestPrint = True  '---ダミーのページ設定になる---/
            ' A preview-mode trial pass with no page arguments runs before the dialog is set up;
            ' the dialog's page limits below read m_TotalPageNum only after this pass.
            m_OutPutSelect = OutPutSelect.MM_Preview
            ResetPrintVar()
            Dim pageArgs As System.Drawing.Printing.PrintPageEventArgs = Nothing
            PrintPreview(pageArgs)
            m_FlagTestPrint = False '---ダミーのページ設定から解除---/

            '-----ページ設定----------------------------/
            With PrintDialog1
                ' A fresh PrinterSettings on each run resets the range and options, so only the
                ' printer name, kept in m_PrinterName, carries over between prints.
                .PrinterSettings = New System.Drawing.Printing.PrinterSettings
                .Document = PrintDocument1
                .PrinterSettings.FromPage = 1                       '---開始ページ---/
                .PrinterSettings.ToPage = m_TotalPageNum            '---終了ページ---/
                .AllowCurrentPage = False
                .AllowSomePages = True
                .AllowSelection = False
                ' Assigned after the new settings object is created, so the printer chosen last
                ' time is preselected.
                .PrinterSettings.PrinterName = m_PrinterName
                .PrinterSettings.PrintRange = Printing.PrintRange.AllPages
                ' MinimumPage and MaximumPage bound the pages the user may enter; with
                ' m_TotalPageNum 5 the dialog allows pages 1 to 5, preset to all pages.
                .PrinterSettings.MaximumPage = m_TotalPageNum       '最大ページ一括指定する
                .PrinterSettings.MinimumPage = 1                    '最小ページ一括指定する
            End With

            ' On Cancel nothing prints; the trial pass has already set m_FlagTestPrint back to
            ' False, and m_OutPutSelect is left at MM_Preview.
            If PrintDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Application.DoEvents()

                ' Remembers the chosen printer for the next run's dialog.
                m_PrinterName = PrintDialog1.PrinterSettings.PrinterName
                PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
                ' Print mode is set before PageSetting and ResetPrintVar, so both run with
                ' MM_Print rather than the trial pass's preview mode.
                m_OutPutSelect = OutPutSelect.MM_Print
                PageSetting(PrintDocument1)
                ' DocumentName is the job name shown in the print queue.
                PrintDocument1.DocumentName = "Evlatia_document"
                ' ResetPrintVar runs a second time so the real pass does not start from the values
                ' the trial pass left behind.
                ResetPrintVar()
                ' Only the two ranges the dialog enables are mapped; any other PrintRange leaves
                ' StartPage and EndPage at their default of 0.
                If PrintDialog1.PrinterSettings.PrintRange = Printing.PrintRange.AllPages Then
                    StartPage = 1
                    EndPage = m_TotalPageNum
                ElseIf PrintDialog1.PrinterSettings.PrintRange = Printing.PrintRange.SomePages Then
                    ' SomePages uses the user's entries, for example From 2 To 4.
                    StartPage = PrintDialog1.PrinterSettings.FromPage
                    EndPage = PrintDialog1.PrinterSettings.ToPage
                End If

                ' ReDim makes indices 0 to m_TotalPageNum, all False; pages use 1-based indices,
                ' so index 0 stays False.
                ReDim m_FlagPrint(m_TotalPageNum)
                ' With m_TotalPageNum 5, StartPage 2 and EndPage 4, all five pages are set True,
                ' then page 1 and page 5 are turned off, leaving 2 to 4; when StartPage is 1 or
                ' EndPage is the last page, the matching loop runs zero times.
                For i = 1 To m_TotalPageNum
                    m_FlagPrint(i) = True
                Next
                For i = 1 To StartPage - 1
                    m_FlagPrint(i) = False
                Next
                For i = EndPage + 1 To m_TotalPageNum
                    m_FlagPrint(i) = False
                Next
                ' Print raises BeginPrint and then one PrintPage event per page, both handled
                ' above.
                PrintDocument1.Print()
            End If

        Catch ex As Exception
            ' Any exception from the trial pass, the dialog or Print ends the tick with a message;
            ' if the trial pass throws, m_FlagTestPrint is left True.
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    '###########################################################################################
    '###   ヘルプメニュー
    '###########################################################################################
    Private Sub ヘルプToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ヘルプToolStripButton1.Click

        If Not NewForm Is Nothing Then
            If NewForm.FlagLineMove Then
                Exit Sub
            End If
        End If

        Dim strFilePath As String
        Dim strHelpFile As String

        strFilePath = My.Application.Info.DirectoryPath
        ' Adds the separator only when the folder path doesn't already end with it, so the file
        ' name is joined with exactly one separator.
        If strFilePath.Substring(strFilePath.Length - 1, 1) <> m_strPathSeparatorChar Then
            strFilePath = strFilePath & m_strPathSeparatorChar
        End If
        strHelpFile = strFilePath & "Evlatia.chm" 'ヘルプファイルは実行ファイルと同じフォルダに置いて下さい

        ' A missing help file shows a message and stops before Help is called.
        If Not My.Computer.FileSystem.FileExists(strHelpFile) Then
            MessageBox.Show("ヘルプファイルが見つかりません。", "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Pending messages are processed before the help viewer opens.
        Application.DoEvents()


        ' Help.ShowHelp opens the compiled help file with this form as its parent.
        Help.ShowHelp(Me, strHelpFile)
    End Sub

    ''' <summary>
    ''' Shows frmVersion modally once the FlagLineMove guard passes.
    ''' </summary>
    Private Sub mnuversionInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuversionInfo.Click
        If Not NewForm Is Nothing Then
            If NewForm.FlagLineMove Then
                Exit Sub
            End If
        End If

        frmVersion.ShowDialog()
    End Sub

    Private Sub mnuTopicSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTopicSearch.Click
        If Not NewForm Is Nothing Then
            If NewForm.FlagLineMove Then
                Exit Sub
            End If
        End If

        ' SendKeys queues an F1 keystroke for the focused control, so what opens depends on that
        ' control's F1 handling.
        SendKeys.Send("{F1}")
    End Sub

    '############################################################################################
    '###   分析設定
    '############################################################################################
    Private Sub 分析設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 分析設定.Click

        If Not NewForm Is Nothing Then
            If NewForm.FlagLineMove Then
                Exit Sub
            End If
        End If


        ' Unlike in the results-list handler, FlagScreen is cleared only after the guard passes.
        FlagScreen = False

        ' Shown modally with no owner argument.
        frmAnalysisSetting.ShowDialog()

    End Sub


    '###########################################################################################
    '###   Frame書込み
    '###########################################################################################
    Private Sub Frame1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame1.Paint
        ' Each frame's Paint hands its Graphics to GroupBoxDraw3DStyle, so the 3D style is redrawn
        ' on every repaint of the four frames.
        GroupBoxDraw3DStyle(Frame1, e.Graphics)
    End Sub

    Private Sub Frame2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame2.Paint

        GroupBoxDraw3DStyle(Frame2, e.Graphics)
    End Sub

    Private Sub Frame3_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame3.Paint
        GroupBoxDraw3DStyle(Frame3, e.Graphics)
    End Sub

    Private Sub Frame4_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Frame4.Paint
        GroupBoxDraw3DStyle(Frame4, e.Graphics)
    End Sub


    '########################################################################################
    '   VScroll1_ValueChanged
    '########################################################################################
    Private Sub VScroll1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScroll1.ValueChanged
        ' Panel2 moves up by the scroll value: a Value of 120 sets Top to -120, which brings lower
        ' content into view inside its container.
        Panel2.Top = -VScroll1.Value
    End Sub

    '###########################################################################################
    '###   新規
    '###########################################################################################
    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        新規作成ToolStripButton1.PerformClick()
    End Sub

    '###########################################################################################
    '###   ファイルを開く
    '###########################################################################################
    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        開くToolStripButton1.PerformClick()
    End Sub

    '###########################################################################################
    '###   上書き保存
    '###########################################################################################
    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        上書き保存ToolStripButton1.PerformClick()
    End Sub

    '###########################################################################################
    '###   名前を付けて保存
    '###########################################################################################
    Private Sub mnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click
        名前を付けて保存ToolStripButton1.PerformClick()
    End Sub

    '###########################################################################################
    '###   印刷
    '###########################################################################################
    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        印刷ToolStripButton1.PerformClick()
    End Sub

    '###########################################################################################
    '###   印刷プレビュー
    '###########################################################################################
    Private Sub mnuPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreview.Click
        印刷プレビューToolStripButton1.PerformClick()
    End Sub

    '###########################################################################################
    '###   軌跡図DXF保存
    '###########################################################################################
    Private Sub mnuTraceSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTraceSave.Click
        軌跡図DXF保存ToolStripButton1.PerformClick()
    End Sub

    '###########################################################################################
    '###   終了
    '###########################################################################################
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        ' Exit is refused while Flagsimu is set; otherwise Close goes through the normal
        ' form-closing events.
        If Flagsimu Then Exit Sub
        Me.Close()
    End Sub

    Private Sub 軌跡図DXF保存ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 軌跡図DXF保存ToolStripButton1.Click

        '---DXF書込み中は終了
        If Flagsimu = True Then Exit Sub

        If Not NewForm Is Nothing Then
            If NewForm.FlagLineMove Then
                Exit Sub
            End If
        End If

        ' The DXF dialog opens only when flg(1) and flg(2) are both True; otherwise the click ends
        ' without a message.
        If flg(1) = True And flg(2) = True Then
            frmDXFoutput.ShowDialog()
        Else
            Exit Sub
        End If
    End Sub


    '####################################################################################
    '    初期設定メニュー
    '####################################################################################
    Private Sub mnuInitialSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInitialSetting.Click
        初期設定.PerformClick()
    End Sub

    '######################################################################################
    '    地形条件メニュー
    '######################################################################################
    Private Sub mnuLandCondition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLandCondition.Click
        地形条件.PerformClick()
    End Sub

    '######################################################################################
    '    落石条件メニュー
    '######################################################################################
    Private Sub mnuRockCondition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRockCondition.Click
        落石条件.PerformClick()
    End Sub

    '######################################################################################
    '    開始メニュー
    '######################################################################################
    Private Sub mnuSimuStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSimuStart.Click
        開始.PerformClick()
    End Sub

    '#######################################################################################
    '    中止メニュー
    '#######################################################################################
    Private Sub mnuSimuHalt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSimuHalt.Click
        中止.PerformClick()
    End Sub

    '###########################################################################################
    '###   軌跡図表示
    '###########################################################################################
    Private Sub mnuTraceShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTraceShow.Click
        軌跡図表示.PerformClick()
    End Sub

    '#########################################################################################
    '###   計算過程表示
    '#########################################################################################
    Private Sub mnuMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMonitor.Click
        計算過程表示.PerformClick()
    End Sub

    '########################################################################################
    '###   照査点設定
    '########################################################################################
    Private Sub mnuInspectPointSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInspectPointSetting.Click
        照査点設定.PerformClick()
    End Sub

    '#######################################################################################
    '###   分析設定
    '#######################################################################################
    Private Sub mnuAnalySetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAnalySetting.Click
        分析設定.PerformClick()
    End Sub

    '#######################################################################################
    '###   照査点1分析
    '#######################################################################################
    Private Sub mnuInspectAnaly1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInspectAnaly1.Click
        照査点1分析.PerformClick()
    End Sub

    '#######################################################################################
    '###   照査点2分析
    '#######################################################################################
    Private Sub mnuInspectAnaly2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInspectAnaly2.Click
        照査点2分析.PerformClick()
    End Sub

    '#######################################################################################
    '###   照査点3分析
    '#######################################################################################
    Private Sub mnuInspectAnaly3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInspectAnaly3.Click
        照査点3分析.PerformClick()
    End Sub

    '#######################################################################################
    '###   結果一覧表示
    '#######################################################################################
    Private Sub mnuresultShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuresultShow.Click
        分析結果一覧.PerformClick()
    End Sub

    ''' <summary>
    ''' Opens frmRNDpattern only while Flagsimu is False, Flag0 is True and NewForm isn't in
    ''' FlagLineMove.
    ''' </summary>
    Private Sub 登録編集_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 登録編集.Click

        '---Simuの乱数使用開始後は終了
        If Flagsimu = True Then Exit Sub

        '---Input画面で既に処理済みの場合は終了
        If Flag0 = False Then Exit Sub

        If Not NewForm Is Nothing Then
            If NewForm.FlagLineMove Then
                Exit Sub
            End If
        End If

        frmRNDpattern.ShowDialog()
    End Sub

    '###########################################################################################
    ' 試行回数
    '###########################################################################################
    Private Sub Combo1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo1.SelectedIndexChanged
        開始.Select()
    End Sub

    '###########################################################################################
    Private Sub Text1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text1.Enter
        ' Text1_Leave puts back the default caption when focus moves on.
        StatusStrip1.Items.Item(0).Text = "試行回数入力範囲  ---  20 ～ 600 回"

    End Sub

    '---入力文字を数字のみ---/
    Private Sub Text1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress

        '####################################################
        Select Case e.KeyChar
            Case Chr(8) 'BackSpace
            ' Digits pass; every other character except backspace is marked handled and never
            ' reaches the box, so typing can't add signs, points or spaces.
            Case "0"c To "9"c
            Case Else
                e.Handled = True
        End Select
        '####################################################

    End Sub

    Private Sub Text1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text1.Leave
        StatusStrip1.Items.Item(0).Text = "計算条件"

    End Sub

    Private Sub Text2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text2.Enter
        StatusStrip1.Items.Item(0).Text = "時間刻み入力範囲  ---  0.01 ～ 0.50 sec"

    End Sub

    ''' <summary>
    ''' Accepts digits, backspace, and a decimal point only if the text will still hold at most one
    ''' point.
    ''' </summary>
    Private Sub Text2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text2.KeyPress
        Dim lngPoint As Integer
        Dim str As String
        Dim strLeft As String

        '####################################################
        Select Case e.KeyChar
            Case Chr(8) 'BackSpace

            Case "0"c To "9"c

            Case "."c

                strLeft = CStr(Me.Text2.Text)

                ' If the selection holds the existing point, typing replaces it, so the new point
                ' is allowed and the handler returns with Handled still False; for example, with
                ' 0.25 fully selected a typed point is accepted.
                If Me.Text2.SelectionLength <> 0 Then
                    str = strLeft.Substring(Me.Text2.SelectionStart, Me.Text2.SelectionLength)
                    lngPoint = InStr(str, ".")
                    If lngPoint <> 0 Then Exit Sub
                End If

                ' InStr is 1-based and returns 0 when the point is absent; with 0.25 and nothing
                ' selected it returns 2, so the key beeps and is dropped.
                lngPoint = InStr(strLeft, ".")
                If lngPoint <> 0 Then
                    Beep()
                    e.Handled = True
                End If

            ' Letters, signs and all other characters are discarded.
            Case Else
                e.Handled = True

        End Select
        '####################################################

    End Sub

    Private Sub Text2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text2.Leave
        StatusStrip1.Items.Item(0).Text = "計算条件"
    End Sub


    '##############################################################################################
    '   ページ設定
    '##############################################################################################
    Private Sub ページ設定ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Has no Handles clause, so it runs only if attached with AddHandler; mnuPageSetting_Click
        ' opens the same dialog.
        frmPageSetting.ShowDialog()
    End Sub


    '########################################################################################
    '    タイトルキャプションの非クライアント領域に対するボタンダウンの検出
    '########################################################################################
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        'タイトルキャプションのボタンダウンを検出
        If (m.Msg = &HA1 AndAlso m.WParam.ToInt32 = 2) Then
            FlagCaptionTitleMouseDown = True
        End If
        ' Any other WParam on &HA1 clears the flag, so the flag reflects only the most recent &HA1
        ' message.
        If (m.Msg = &HA1 AndAlso m.WParam.ToInt32 <> 2) Then
            FlagCaptionTitleMouseDown = False
        End If

        ' Every message, &HA1 included, still reaches the base WndProc, so tracking the flag never
        ' changes how the window behaves.
        MyBase.WndProc(m)
    End Sub

    '##############################################################################################
    '   ページ設定
    '##############################################################################################
    Private Sub mnuPageSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPageSetting.Click
        ' Shows frmPageSetting modally with no owner argument.
        frmPageSetting.ShowDialog()
    End Sub


End Class
