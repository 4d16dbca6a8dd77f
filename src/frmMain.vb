' Drives the main MDI window. Most step buttons close the child window that is open, give their
' own button mDraw.ActiveColor, turn the other step buttons white, and open their screen: the plot
' form, slopeshape, EHtable, table, monitor or a modal settings dialog. Shared flags gate most
' handlers. They return early while mSimulation.Flagsimu marks a run or the plot form's
' FlagLineMove is set, and 開始 needs all four of mSimulation.flg(0) to flg(3). 開始 checks Text1 and
' Text2, runs mSimulation.Simulate on the UI thread, then enables or disables the later steps by
' m_bAbort, which 中止 sets. Load sets the screen metrics and the Panel2 scaling that SetScrollBar
' and the display-change handler rebuild later, and FormClosing writes Option.ini.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------
    '   地形条件ボタンのクリックイベントプロシージャ
    '-------------------------------------------------------------
    Private Sub 地形条件_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 地形条件.Click

        ' Flagsimu is True from just before mSimulation.Simulate until 開始 handles its result, so
        ' the screens cannot be switched during a run. FlagScreen is cleared here as in the other
        ' screen handlers, and only the display-change handler sets it.
        If mSimulation.Flagsimu Then Exit Sub
        mSimulation.FlagScreen = False

        ' NewForm is tested for Nothing first because FlagLineMove is read through it.
        If Not mDraw.NewForm Is Nothing Then
            If mDraw.NewForm.FlagLineMove Then Exit Sub
        End If

        '開いているフォームを閉じる
        If mDraw.IsFormShown("EHtable") Then
            ' The ElseIf chain closes only the first open form in this order.
            EHtable.Close()
        ElseIf mDraw.IsFormShown("table") Then
            table.Close()
        ElseIf mDraw.IsFormShown("result") Then
            Result.Close()
        ElseIf mDraw.IsFormShown("monitor") Then
            monitor.Close()
        End If

        ' DoEvents lets the close be processed before the plot form is checked and opened below.
        System.Windows.Forms.Application.DoEvents()

        軌跡図表示.BackColor = mDraw.ToColor(mDraw.ActiveColor)
        照査点設定.BackColor = System.Drawing.Color.White
        分析設定.BackColor = System.Drawing.Color.White
        照査点1分析.BackColor = System.Drawing.Color.White
        照査点2分析.BackColor = System.Drawing.Color.White
        照査点3分析.BackColor = System.Drawing.Color.White
        分析結果一覧.BackColor = System.Drawing.Color.White

        '地形画面を開く
        If mDraw.IsFormShown("plotform") = False Then
            ' A newly shown plot form gets the slope shape and then the scaled traces drawn, while
            ' a plot form that is already open keeps its current view.
            mDraw.NewFormShow()

            mDraw.NewForm.NewForm斜面形状描画()
            mDraw.NewForm.NewForm軌跡拡大縮小表示()
        End If
        System.Windows.Forms.Application.DoEvents()
        ' Show(Me) makes slopeshape an owned window of this form, not an MDI child, so it stays
        ' open next to the plot form, and FormClosing closes it with the other owned forms.
        slopeshape.Show(Me)
    End Sub

    '-------------------------------------------------------------
    '   ズームインボタンのクリックイベントプロシージャ
    '-------------------------------------------------------------
    Private Sub 拡大ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 拡大ToolStripButton1.Click
        If mSimulation.Flagsimu Then Exit Sub
        If Not mDraw.NewForm Is Nothing Then
            If mDraw.NewForm.FlagLineMove Then Exit Sub
        End If
        ' Zoom-in needs flg(1). While it is False the click does nothing.
        If mSimulation.flg(1) = False Then Exit Sub

        ' When EHtable is open it takes the zoom, otherwise the plot form does, and when neither
        ' is open nothing happens.
        If mDraw.IsFormShown("EHtable") Then
            ' EHtable's rectWindow is emptied and its image rebuilt before its own FlagLineMove is
            ' set.
            EHtable.rectWindow = Rectangle.Empty
            EHtable.MakePictImage()
            EHtable.FlagLineMove = True
        Else
            If mDraw.IsFormShown("plotform") Then
                If mDraw.IsFormShown("monitor") Then
                    ' The monitor's red line is removed from the plot, and the monitor is hidden
                    ' rather than closed, before zooming.
                    mDraw.NewForm.FlagRedLineDraw = False
                    mDraw.NewForm.pict.Refresh()
                    monitor.Hide()
                End If

                ' The plot form's rectWindow is emptied and its image rebuilt before FlagLineMove
                ' is set. From then on, every handler here that tests mDraw.NewForm.FlagLineMove
                ' returns early until the flag is cleared.
                mDraw.NewForm.rectWindow = Rectangle.Empty
                mDraw.NewForm.MakePlotImage()
                mDraw.NewForm.FlagLineMove = True
            End If
        End If
    End Sub

    '-------------------------------------------------------------
    '   ズームアウトボタンのクリックイベントプロシージャ
    '-------------------------------------------------------------
    Private Sub 縮小ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 縮小ToolStripButton1.Click
        If mSimulation.Flagsimu Then Exit Sub
        If Not mDraw.NewForm Is Nothing Then
            If mDraw.NewForm.FlagLineMove Then Exit Sub
        End If
        If mSimulation.flg(1) = False Then Exit Sub

        If mDraw.IsFormShown("EHtable") Then
            ' Zoom-out runs only while Bi (EHtable) or B0i (plot form) is above 1, and the
            ' display-change handler resets both to 1.
            If mSimulation.Bi > 1 Then
                EHtable.EHtable画面縮小表示()
            End If
        ElseIf mDraw.IsFormShown("plotform") Then
            If mSimulation.B0i > 1 Then
                If mDraw.IsFormShown("monitor") Then
                    ' The monitor stays open here, so the red line is cleared and the picture
                    ' repainted before the view changes.
                    mDraw.NewForm.FlagRedLineDraw = False
                    mDraw.NewForm.pict.Refresh()
                End If

                mDraw.NewForm.NewForm画面縮小表示()
            End If

        End If
    End Sub

    '-------------------------------------------------------------
    '   全体表示ボタンのクリックイベントプロシージャ
    '-------------------------------------------------------------
    Private Sub 全体表示ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全体表示ToolStripButton1.Click
        If mSimulation.Flagsimu Then Exit Sub
        If Not mDraw.NewForm Is Nothing Then
            If mDraw.NewForm.FlagLineMove Then Exit Sub
        End If

        ' Unlike zoom-in and zoom-out, the full view does not need flg(1).
        If mDraw.IsFormShown("EHtable") Then
            EHtable.EHtable画面全体表示()
        ElseIf mDraw.IsFormShown("plotform") Then
            If mDraw.IsFormShown("monitor") Then
                mDraw.NewForm.FlagRedLineDraw = False
                mDraw.NewForm.pict.Refresh()
            End If

            mDraw.NewForm.NewForm画面全体表示()
        End If
    End Sub

    '-------------------------------------------------------------
    '   初期条件設定ボタンのクリックイベントプロシージャ
    '-------------------------------------------------------------
    Private Sub 初期設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 初期設定.Click

        If mSimulation.Flagsimu Then Exit Sub
        If Not mDraw.NewForm Is Nothing Then
            If mDraw.NewForm.FlagLineMove Then Exit Sub
        End If

        ' FlagResize stays False from here until the modal frmInitialSetting dialog returns.
        FlagResize = False
        mSimulation.FlagScreen = False


        ' monitor is tested in its own If, so it closes even when one of the children below is
        ' also open.
        If mDraw.IsFormShown("monitor") Then monitor.Close()

        If mDraw.IsFormShown("EHtable") Then
            EHtable.Close()
        ElseIf mDraw.IsFormShown("result") Then
            Result.Close()
        ElseIf mDraw.IsFormShown("table") Then
            table.Close()
        End If
        System.Windows.Forms.Application.DoEvents()

        If mDraw.IsFormShown("plotform") = False Then
            mDraw.NewFormShow()
            ' A completed run enables 軌跡図表示 and an aborted one disables it, and the button takes
            ' the highlight only while it is enabled.
            If 軌跡図表示.Enabled = True Then
                軌跡図表示.BackColor = mDraw.ToColor(mDraw.ActiveColor)
            End If
        End If

        照査点設定.BackColor = System.Drawing.Color.White
        分析設定.BackColor = System.Drawing.Color.White
        照査点1分析.BackColor = System.Drawing.Color.White
        照査点2分析.BackColor = System.Drawing.Color.White
        照査点3分析.BackColor = System.Drawing.Color.White
        分析結果一覧.BackColor = System.Drawing.Color.White

        ''初期設定画面
        frmInitialSetting.ShowDialog()
        ' ShowDialog blocks until the dialog closes, so FlagResize becomes True again only
        ' afterwards.
        FlagResize = True

    End Sub

    '-------------------------------------------------------------
    '   落石条件設定ボタンのクリックイベントプロシージャ
    '-------------------------------------------------------------
    Private Sub 落石条件_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 落石条件.Click

        If mSimulation.Flagsimu Then Exit Sub
        mSimulation.FlagScreen = False
        If Not mDraw.NewForm Is Nothing Then
            If mDraw.NewForm.FlagLineMove Then Exit Sub
        End If

        ' This step needs flg(1). Without it the click does nothing and FlagResize is left as it
        ' was.
        If mSimulation.flg(1) = False Then Exit Sub

        FlagResize = False

        '開いているフォームを閉じる
        If mDraw.IsFormShown("monitor") Then monitor.Close()

        If mDraw.IsFormShown("EHtable") Then
            EHtable.Close()
        ElseIf mDraw.IsFormShown("result") Then
            Result.Close()
        ElseIf mDraw.IsFormShown("table") Then
            table.Close()
        End If
        System.Windows.Forms.Application.DoEvents()

        If mDraw.IsFormShown("plotform") = False Then
            mDraw.NewFormShow()

            If 軌跡図表示.Enabled = True Then
                軌跡図表示.BackColor = mDraw.ToColor(mDraw.ActiveColor)
            End If
        End If

        照査点設定.BackColor = System.Drawing.Color.White
        分析設定.BackColor = System.Drawing.Color.White
        照査点1分析.BackColor = System.Drawing.Color.White
        照査点2分析.BackColor = System.Drawing.Color.White
        照査点3分析.BackColor = System.Drawing.Color.White
        分析結果一覧.BackColor = System.Drawing.Color.White

        '岩或単体条件設定
        rock.ShowDialog()
        ' rock is modal, so FlagResize returns to True only after it closes.
        FlagResize = True
    End Sub

    '-------------------------------------------------------------
    '   開始ボタンのクリックイベントプロシージャ
    '-------------------------------------------------------------
    Private Sub 開始_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 開始.Click
        Dim retMessage As Long
        Dim i As Integer
        Dim value1, value2 As Single
        Dim retMSG As String
        Dim dNs As Single
        Dim dPT As Single


        ' 開始 does not test Flagsimu, because its own button is disabled for the length of a run.
        If Not mDraw.NewForm Is Nothing Then
            If mDraw.NewForm.FlagLineMove Then Exit Sub
        End If

        ' All four flg entries must be True. Otherwise the click does nothing and 開始 stays
        ' enabled.
        If mSimulation.flg(0) = False Or mSimulation.flg(1) = False Or _
                mSimulation.flg(2) = False Or mSimulation.flg(3) = False Then Exit Sub
        開始.Enabled = False
        軌跡図表示.BackColor = System.Drawing.Color.White
        照査点設定.BackColor = System.Drawing.Color.White
        分析設定.BackColor = System.Drawing.Color.White
        照査点1分析.BackColor = System.Drawing.Color.White
        照査点2分析.BackColor = System.Drawing.Color.White
        照査点3分析.BackColor = System.Drawing.Color.White
        分析結果一覧.BackColor = System.Drawing.Color.White

        FlagResize = False
        ' The red line is cleared and the plot form refreshed before the monitor closes, so no
        ' line is left on the plot.
        If mDraw.IsFormShown("monitor") = True Then
            mDraw.NewForm.FlagRedLineDraw = False
            mDraw.NewForm.Refresh()
            monitor.Close()
        End If

        If mDraw.IsFormShown("EHtable") Then
            EHtable.Close()
        ElseIf mDraw.IsFormShown("result") Then
            Result.Close()
        ElseIf mDraw.IsFormShown("table") Then
            table.Close()
        End If

        ' The plot form must exist from here, because both the cancel path and the run draw
        ' through mDraw.NewForm.
        If mDraw.IsFormShown("plotform") = False Then
            mDraw.NewFormShow()
        End If


        'ここでシミュレーションスタート
        value1 = Val(Text1.Text)
        ' Val reads the leading number of the text and returns 0 when the text does not start with
        ' one, so empty or non-numeric input fails the range checks below.
        value2 = Val(Text2.Text)

        ' Text1 must lie within 20 to 600 and becomes mSimulation.Ns. For example, 100 passes,
        ' while 10 or 700 selects the text, shows the warning and enables 開始 again.
        If value1 < 20 Or value1 > 600 Then
            FlagResize = True
            Text1.SelectAll()
            Text1.Select()
            retMSG = "計算条件の値が適切ではありません。"
            retMessage = MessageBox.Show(retMSG, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            開始.Enabled = True
            Exit Sub
        End If
        ' Text2 must lie within 0.01 to 0.5 and becomes mDraw.PT. A value of 0.005 or 0.6 is
        ' rejected the same way.
        If value2 < 0.01F Or value2 > 0.5F Then
            FlagResize = True
            Text2.SelectAll()
            Text2.Select()
            retMSG = "計算条件の値が適切ではありません。"
            retMessage = MessageBox.Show(retMSG, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            開始.Enabled = True
            Exit Sub
        End If

        ' FlagResize is True again before the confirmation, so both the cancel path and the run
        ' leave it set.
        FlagResize = True

        mSimulation.retsimu = MessageBox.Show("シミュレーションを開始します。", "EvlatiaNet", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)

        ' On Cancel the plot is redrawn as it was before the click: the slope shape, plus the
        ' traces while Flag0 is True. The abort path clears Flag0.
        If mSimulation.retsimu = DialogResult.Cancel Then
            開始.Enabled = True
            If mSimulation.flg(0) = True And mSimulation.flg(1) = True And mSimulation.flg(2) = True And mSimulation.flg(3) = True Then
                mDraw.NewForm.NewForm斜面形状描画()
                If mSimulation.Flag0 = True Then
                    mDraw.NewForm.NewForm軌跡拡大縮小表示()
                End If
            Else
                mDraw.NewForm.NewFormPlot画面初期グリッド描画()
            End If

            mDraw.NewForm.pict.Refresh()
            Exit Sub
        End If

        ' Redrawing the slope shape clears earlier traces from the plot, and the abort path relies
        ' on the same call to clear them.
        mDraw.NewForm.NewForm斜面形状描画()

        ' Pic5D/Pic5W and Pic4W/Pic4Y are swapped for the run and swapped back once Simulate
        ' returns.
        Pic5D.Visible = False
        Pic5W.Visible = True

        ' mnuSimuHalt is enabled only during a run, and both exit paths below disable it again.
        mnuSimuHalt.Enabled = True

        ' Flagsimu blocks the other handlers for the whole run, and FlagDraw and FlagDrawQ start
        ' False for the new result.
        mSimulation.Flagsimu = True
        mSimulation.FlagDraw = False
        mSimulation.FlagDrawQ = False

        ' Indicate(1) to Indicate(3), IndicateNO and monitorRow restart at 1 for every run.
        For i = 1 To 3
            mSimulation.Indicate(i) = 1
        Next i
        mSimulation.IndicateNO = 1

        mSimulation.monitorRow = 1
        Pic4W.Visible = False
        Pic4Y.Visible = True
        dNs = value1
        dPT = value2

        ' Ns and PT are written only after both values pass their checks, so a rejected entry
        ' keeps the previous values.
        mSimulation.Ns = dNs
        mDraw.PT = dPT

        ' start is shown and painted with DoEvents before Simulate runs on this thread. It is
        ' closed, and this form activated again, only after Simulate returns.
        start.Show(Me)
        System.Windows.Forms.Application.DoEvents()

        mSimulation.Simulate()

        start.Close()
        System.Windows.Forms.Application.DoEvents()
        Activate()


        Pic4Y.Visible = False
        Pic4W.Visible = True

        ' 中止 sets m_bAbort during the run. An aborted run clears the traces and the run flags,
        ' then disables the result-dependent buttons and menus, so the user has to start again.
        If mSimulation.m_bAbort Then

            retMSG = "シミュレーションが中断されました。" & vbCrLf & _
            "軌跡をクリアします。"

            retMessage = MessageBox.Show(retMSG, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Information)
            mDraw.NewForm.NewForm斜面形状描画()
            mSimulation.Flagsimu = False
            mSimulation.Flag0 = False
            mSimulation.FlagDraw = False
            mSimulation.FlagDrawQ = False

            開始.Enabled = True
            軌跡図表示.Enabled = False
            軌跡図表示.BackColor = System.Drawing.Color.White
            計算過程表示.Enabled = False
            照査点設定.Enabled = False
            分析設定.Enabled = False
            照査点1分析.Enabled = False
            照査点2分析.Enabled = False
            照査点3分析.Enabled = False
            分析結果一覧.Enabled = False
            開始.Refresh()
            軌跡図表示.Refresh()
            計算過程表示.Refresh()
            照査点設定.Refresh()
            分析設定.Enabled = False
            照査点1分析.Refresh()
            照査点2分析.Refresh()
            照査点3分析.Refresh()
            分析結果一覧.Refresh()

            mnuTraceShow.Enabled = False
            mnuMonitor.Enabled = False
            mnuInspectPointSetting.Enabled = False
            mnuAnalySetting.Enabled = False
            mnuInspectAnaly1.Enabled = False
            mnuInspectAnaly2.Enabled = False
            mnuInspectAnaly3.Enabled = False
            mnuresultShow.Enabled = False

            Pic5D.Visible = True
            Pic5W.Visible = False

            mnuSimuHalt.Enabled = False

            Exit Sub
        End If

        ' ReDim without Preserve gives each array new default values with indices 0 to Ns, so an
        ' Ns of 100 gives 101 elements.
        ReDim sXXck(mSimulation.Ns)
        ReDim sLa(mSimulation.Ns)
        ReDim SH(mSimulation.Ns)
        ReDim sV(mSimulation.Ns)
        ReDim sD(mSimulation.Ns)
        ReDim sE(mSimulation.Ns)
        ReDim sB(mSimulation.Ns)
        ReDim sFV(mSimulation.Ns)
        ReDim sFD(mSimulation.Ns)
        ReDim sFE(mSimulation.Ns)
        ReDim sFB(mSimulation.Ns)
        ReDim FlyNO(mSimulation.Ns)
        開始.Enabled = True
        開始.Refresh()
        ' After a completed run, the trace, progress and check-point steps and their menus are
        ' enabled, while 分析設定 and mnuAnalySetting stay disabled.
        mSimulation.Flagsimu = False
        軌跡図表示.Enabled = True
        軌跡図表示.BackColor = mDraw.ToColor(mDraw.ActiveColor)
        計算過程表示.Enabled = True
        照査点設定.Enabled = True
        分析設定.Enabled = False
        軌跡図表示.Refresh()
        計算過程表示.Refresh()
        照査点設定.Refresh()
        分析設定.Refresh()

        mnuAnalySetting.Enabled = False

        mnuTraceShow.Enabled = True
        mnuMonitor.Enabled = True
        mnuInspectPointSetting.Enabled = True
        mnuAnalySetting.Enabled = False
        mnuSimuHalt.Enabled = False

        Pic5D.Visible = True
        Pic5D.Refresh()
        Pic5W.Visible = False

        ' Only a completed run hides Pic6R and Pic7R and shows Pic6G and Pic7G. The abort path
        ' leaves them unchanged.
        Pic6R.Visible = False
        Pic6G.Visible = True
        Pic6G.Refresh()

        Pic7R.Visible = False
        Pic7G.Visible = True
        Pic7G.Refresh()

        Exit Sub

    End Sub

    '-------------------------------------------------------------
    '   経過表示ボタンのクリックイベントプロシージャ
    '-------------------------------------------------------------
    Private Sub 計算過程表示_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 計算過程表示.Click
        Dim retMessage As Long
        Dim retMSG As String

        If Not mDraw.NewForm Is Nothing Then
            If mDraw.NewForm.FlagLineMove Then Exit Sub
        End If


        ' Exceptions from closing or opening the forms are shown in a message box instead of being
        ' passed on.
        Try

            mSimulation.FlagScreen = False

            If mSimulation.Flagsimu Then Exit Sub

            ' While monitor is open the click does nothing.
            If mDraw.IsFormShown("monitor") Then Exit Sub


            If mDraw.IsFormShown("EHtable") Then
                EHtable.Close()
            ElseIf mDraw.IsFormShown("result") Then
                Result.Close()
            ElseIf mDraw.IsFormShown("table") Then
                table.Close()
            End If
            System.Windows.Forms.Application.DoEvents()

            Cursor = Cursors.WaitCursor

            If mDraw.IsFormShown("plotform") = False Then
                mDraw.NewFormShow()

                mDraw.NewForm.NewForm斜面形状描画()
                mDraw.NewForm.NewForm軌跡拡大縮小表示()
            End If

            軌跡図表示.BackColor = mDraw.ToColor(mDraw.ActiveColor)
            照査点設定.BackColor = System.Drawing.Color.White
            分析設定.BackColor = System.Drawing.Color.White
            照査点1分析.BackColor = System.Drawing.Color.White
            照査点2分析.BackColor = System.Drawing.Color.White
            照査点3分析.BackColor = System.Drawing.Color.White
            分析結果一覧.BackColor = System.Drawing.Color.White


            ' monitor is an owned window like slopeshape, so it floats over the plot form instead
            ' of replacing it.
            monitor.Show(Me)

            Cursor = Cursors.Default

            ' FlagRedLineDraw is set only after the monitor is shown, then the picture is
            ' repainted, so the red line appears on the plot while the monitor is open. The other
            ' handlers clear the flag before closing or hiding the monitor.
            mDraw.NewForm.FlagRedLineDraw = True
            mDraw.NewForm.pict.Refresh()


        Catch ex As Exception
            retMSG = ex.Message
            retMessage = MessageBox.Show(retMSG, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    '-------------------------------------------------------------
    '   新規作成ボタンのクリックイベントプロシージャ
    '-------------------------------------------------------------
    Private Sub 新規作成ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新規作成ToolStripButton1.Click
        Dim retMessage As DialogResult

        If Not mDraw.NewForm Is Nothing Then
            If mDraw.NewForm.FlagLineMove Then Exit Sub
        End If

        If mDraw.IsFormShown("monitor") Then
            monitor.Close()
        End If

        If mSimulation.Flagsimu Then Exit Sub

        ' Each open child asks for confirmation. Answering No to any prompt returns before
        ' FileNew, but a child that an earlier Yes already closed stays closed.
        If mDraw.IsFormShown("EHtable") = True Then
            retMessage = MessageBox.Show("新しい軌跡図を開きます。よろしいですか？", "EvlatiaNet", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If retMessage = DialogResult.No Then Exit Sub
            EHtable.Close()
        ElseIf mDraw.IsFormShown("table") = True Then
            retMessage = MessageBox.Show("新しい軌跡図を開きます。よろしいですか？", "EvlatiaNet", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If retMessage = DialogResult.No Then Exit Sub
            table.Close()
        ElseIf mDraw.IsFormShown("result") = True Then
            retMessage = MessageBox.Show("新しい軌跡図を開きます。よろしいですか？", "EvlatiaNet", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If retMessage = DialogResult.No Then Exit Sub
            Result.Close()
        End If

        If mDraw.IsFormShown("plotform") = True Then
            retMessage = MessageBox.Show("新しい軌跡図を開きます。よろしいですか？", "EvlatiaNet", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If retMessage = DialogResult.No Then Exit Sub
            mDraw.DisposeNewform()
        End If

        mDraw.FileNew()
    End Sub

    '-------------------------------------------------------------
    '  名前を付けて保存するボタンのクリックイベントプロシージャ
    '-------------------------------------------------------------
    Private Sub 名前を付けて保存ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 名前を付けて保存ToolStripButton1.Click
        If mSimulation.Flagsimu Then Exit Sub
        If Not mDraw.NewForm Is Nothing Then
            If mDraw.NewForm.FlagLineMove Then Exit Sub
        End If

        ' Save, overwrite and open all go through the same Flagsimu and FlagLineMove guards, so
        ' none of them runs during a simulation or a line move.
        mFileSave.FileNewSave()
    End Sub

    '-------------------------------------------------------------
    '   上書き保存ボタンのクリックイベントプロシージャ
    '-------------------------------------------------------------
    Private Sub 上書き保存ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 上書き保存ToolStripButton1.Click
        If mSimulation.Flagsimu Then Exit Sub
        If Not mDraw.NewForm Is Nothing Then
            If mDraw.NewForm.FlagLineMove Then Exit Sub
        End If

        mFileSave.FileUpdate()
    End Sub

    '-------------------------------------------------------------
    '   ファイルを開くボタンのクリックイベントプロシージャ
    '-------------------------------------------------------------
    Private Sub 開くToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 開くToolStripButton1.Click
        If mSimulation.Flagsimu Then Exit Sub
        If Not mDraw.NewForm Is Nothing Then
            If mDraw.NewForm.FlagLineMove Then Exit Sub
        End If

        mFileOpen.FileNewOpen()
    End Sub

    '-------------------------------------------------------------
    '   照査点設定ボタンのクリックイベントプロシージャ
    '-------------------------------------------------------------
    Private Sub 照査点設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 照査点設定.Click

        If Not mDraw.NewForm Is Nothing Then
            If mDraw.NewForm.FlagLineMove Then Exit Sub
        End If
        mSimulation.FlagScreen = False

        If mSimulation.Flagsimu Then Exit Sub
        ' While EHtable is already open the click does nothing.
        If mDraw.IsFormShown("EHtable") = True Then Exit Sub


        FlagResize = False
        If mDraw.IsFormShown("monitor") = True Then monitor.Close()

        ' This handler removes the plot form through DisposeNewform, whereas 照査点1分析 to 照査点3分析
        ' close it directly.
        If mDraw.IsFormShown("plotform") = True Then
            mDraw.DisposeNewform()
        ElseIf mDraw.IsFormShown("result") Then
            Result.Close()
        ElseIf mDraw.IsFormShown("table") Then
            table.Close()
        End If

        FlagResize = True

        軌跡図表示.BackColor = System.Drawing.Color.White
        照査点設定.BackColor = mDraw.ToColor(mDraw.ActiveColor)
        分析設定.BackColor = System.Drawing.Color.White
        照査点1分析.BackColor = System.Drawing.Color.White
        照査点2分析.BackColor = System.Drawing.Color.White
        照査点3分析.BackColor = System.Drawing.Color.White
        分析結果一覧.BackColor = System.Drawing.Color.White

        ' Set the Parent Form of the Child window.
        EHtable.MdiParent = Me
        ' As an MDI child of this form, EHtable opens inside this window's client area.
        EHtable.Show()

    End Sub

    '--------------------------------------------------------------------
    '   軌跡図設定ボタンのクリックイベントプロシージャ
    '--------------------------------------------------------------------
    Private Sub 軌跡図表示_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 軌跡図表示.Click
        Dim retMSG As String

        If Not mDraw.NewForm Is Nothing Then
            If mDraw.NewForm.FlagLineMove Then Exit Sub
        End If

        Try
            If mSimulation.Flagsimu Then Exit Sub

            FlagResize = False
            mSimulation.FlagScreen = False

            ' monitor is the last link of the ElseIf chain here, so it closes only when EHtable,
            ' table and Result are all closed.
            If mDraw.IsFormShown("EHtable") = True Then
                EHtable.Close()
            ElseIf mDraw.IsFormShown("table") Then
                table.Close()
            ElseIf mDraw.IsFormShown("result") Then
                Result.Close()
            ElseIf mDraw.IsFormShown("monitor") Then
                monitor.Close()
            End If
            FlagResize = True

            軌跡図表示.BackColor = mDraw.ToColor(mDraw.ActiveColor)
            照査点設定.BackColor = System.Drawing.Color.White
            分析設定.BackColor = System.Drawing.Color.White
            照査点1分析.BackColor = System.Drawing.Color.White
            照査点2分析.BackColor = System.Drawing.Color.White
            照査点3分析.BackColor = System.Drawing.Color.White
            分析結果一覧.BackColor = System.Drawing.Color.White

            '地形画面を開く
            If mDraw.IsFormShown("plotform") = False Then
                ' The plot form is redrawn only when it is newly shown, the same as in 地形条件_Click.
                mDraw.NewFormShow()

                mDraw.NewForm.NewForm斜面形状描画()
                mDraw.NewForm.NewForm軌跡拡大縮小表示()
            End If


        Catch ex As Exception

            retMSG = ex.Message
            MessageBox.Show(retMSG, "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    '--------------------------------------------------------------------
    '   画面解像度変更時にmdiFormの位置移動と画面描画の更新を行う関数
    '--------------------------------------------------------------------
    Private Sub SystemEvents_UserPreferencesChanged(ByVal sender As Object, ByVal e As Microsoft.Win32.UserPreferenceChangedEventArgs)

        Dim category As UserPreferenceCategory

        Dim scX, scY As Single

        category = e.Category

        ' Only UserPreferenceCategory.General is handled. Other categories leave the layout
        ' untouched.
        If category = UserPreferenceCategory.General Then
            mSimulation.FlagScreen = True

            mDraw.ScreenXsize = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
            mDraw.ScreenYsize = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height

            ' m_SCX and m_SCY are read before the values below are reset, and they are passed
            ' unchanged to 解像度変数設定.
            scX = mDraw.m_SCX
            scY = mDraw.m_SCY

            ' Heights of 864 or more, and exactly 600, get the design layout (scale 1). Exactly
            ' 768 scales Panel2 to 633 pixels, for example 633 / 700 ≈ 0.904 when YY is 700. Any
            ' other height keeps the current scale.
            If mDraw.ScreenYsize >= 864 Then
                MDIフォームコントロール再配置(1)

            ElseIf mDraw.ScreenYsize = 768 Then
                MDIフォームコントロール再配置(633 / YY)

            ElseIf mDraw.ScreenYsize = 600 Then
                MDIフォームコントロール再配置(1)

            End If

            ' The Hmove/Vmove offsets, HNewForm/VNewForm and HEHtable/VEHtable are zeroed, and B0i
            ' and Bi return to 1 so zoom-out is off, before 解像度変数設定 recomputes the drawing sizes.
            mDraw.Hmove1 = 0
            mDraw.Vmove1 = 0

            mDraw.Hmove2 = 0
            mDraw.Vmove2 = 0

            mDraw.Hmove3 = 0
            mDraw.Vmove3 = 0

            mDraw.Vmove4 = 0

            mSimulation.HNewForm = 0
            mSimulation.VNewForm = 0

            mSimulation.HEHtable = 0
            mSimulation.VEHtable = 0

            mSimulation.B0i = 1
            mSimulation.Bi = 1

            mDraw.解像度変数設定(scX, scY)

            ' SetScrollBar runs last because it reads Panel2's new height.
            SetScrollBar()

        End If

    End Sub

    ''' <summary>
    ''' Design height of Panel2, the step panel. MDIフォームコントロール再配置 scales the panel to
    ''' YY times its argument.
    ''' </summary>
    Private YY As Single

    '-------------------------------------------------------------
    '   メインフォームのロード
    '-------------------------------------------------------------
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The separator must be set before InitialSetting builds the settings paths.
        mInitial.m_strPathSeparatorChar = System.IO.Path.DirectorySeparatorChar
        ' InitialSetting reads Option.ini, the file FormClosing writes back.
        mInitial.InitialSetting()

        ' A .frs file always holds 50 slope rows. The trial version greys the terrain grid rows
        ' from MaxRow on (slopeshape), so it can enter only MaxRow points.
        If mDraw.FlagPassWord Then
            mDraw.MaxRow = 50
        Else
            mDraw.MaxRow = 10
        End If

        ' Grid-pitch candidates in ascending order. mFileOpen and slopeshape take the first entry
        ' at or above a tenth of the larger slope span, reading indices 0 to 11.
        Dim pitch() As Integer = {0, 1, 2, 5, 10, 20, 50, 100, 200, 500, 1000, 2000}
        ' PitchArray must already hold at least 12 elements, because CopyTo copies all 12 starting
        ' at index 0.
        pitch.CopyTo(mDraw.PitchArray, 0)

        ' Pixels per point: the drawing routines make their font heights as 9 * CPointToPixelY.
        Using gr As Graphics = Me.CreateGraphics()
            ' DpiX and DpiY are divided by 72 points per inch. At 96 DPI this gives 96 / 72 ≈
            ' 1.333 pixels per point, so a 9-point font is 12 pixels high.
            mDraw.CPointToPixelX = gr.DpiX / 72
            mDraw.CPointToPixelY = gr.DpiY / 72
        End Using

        ' Screen values for the step panel below and for the MDI children's drawing area
        ' (MaxScaleWidth/Height from 解像度変数設定).
        Me.WindowState = FormWindowState.Maximized
        mDraw.ScreenXsize = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        mDraw.ScreenYsize = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height
        ' ScreenBTY and ScreenBTX are the parts of the screen outside the working area. For
        ' example, a 1080-high screen with a 1040-high working area gives 40.
        mDraw.ScreenBTY = mDraw.ScreenYsize - System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height
        mDraw.ScreenBTX = mDraw.ScreenXsize - System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width
        ' MDIY is the height of the frame, menu and toolbar, and MDIX is the width of the frame
        ' plus Panel1.
        mDraw.MDIY = Me.Height - Me.ClientRectangle.Height + MenuStrip1.Height + ToolStrip1.Height
        mDraw.MDIX = Me.Width - Me.ClientRectangle.Width + Panel1.Width

        ' YY holds Panel2's design height, read before any scaling, because every later rescale is
        ' measured against it.
        YY = Panel2.Height
        ' A 768-high screen gets Panel2 scaled to 633 pixels here, while other heights keep the
        ' design layout at start-up.
        If mDraw.ScreenYsize = 768 Then MDIフォームコントロール再配置(633 / YY)
        mDraw.解像度変数設定(mDraw.m_SCX, mDraw.m_SCY)
        SetScrollBar()

        mDraw.FileNew()

        ' The display-change handler is attached only after YY and the layout are set, so it
        ' cannot rescale anything before Load finishes.
        AddHandler SystemEvents.UserPreferenceChanged, AddressOf SystemEvents_UserPreferencesChanged

    End Sub

    '-------------------------------------------------------------
    '   メインフォームを閉じる
    '-------------------------------------------------------------
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' SystemEvents.UserPreferenceChanged is a static event, so it keeps a reference to this
        ' form until the handler is removed.
        RemoveHandler SystemEvents.UserPreferenceChanged, AddressOf SystemEvents_UserPreferencesChanged

        ' The owned windows (slopeshape, monitor) are closed first: slopeshape keeps its place for
        ' Option.ini as it closes, and Mono does not close them with their owner.
        For Each frm As Form In Me.OwnedForms
            frm.Close()
        Next

        ' Option.ini in the layout InitialSetting reads: version, the six folders, then the
        ' slopeshape window (Left, Top, Width, Height, WindowState).
        Dim strOption() As String = {mFileSave.NewVersion, mInitial.m_SlopeShapeFolderPath, mFileSave.m_EvlatiaFolderPath, _
            mInitial.m_DataFileFolderPath, mInitial.m_MonitorFileFolderPath, mInitial.m_PDFPrintFolderPath, _
            mInitial.m_DXFoutputFolderPath, mPublicVar.m_slopeshapeLeft.ToString, mPublicVar.m_slopeshapeTop.ToString, _
            mPublicVar.m_slopeshapeWidth.ToString, mPublicVar.m_slopeshapeHeight.ToString, CInt(mPublicVar.m_slopeshapeWindowState).ToString}
        ' WriteAllLines replaces the whole file with one value per line in Shift-JIS, so folder
        ' names with characters that Shift-JIS can encode are read back as written.
        System.IO.File.WriteAllLines(mInitial.GetSettingFileFolderPath() & mInitial.m_strPathSeparatorChar & "Option.ini", strOption, System.Text.Encoding.GetEncoding("shift_jis"))

        ' The splash stays open behind the main window. Closing it too ends the program.
        frmSplash.Close()

    End Sub

    '-------------------------------------------------------------
    '   メインフォームのリサイズ
    '-------------------------------------------------------------
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The window gets its real height only after Load (maximized) or when the user resizes it,
        ' so VScroll1 is set again then. YY is 0 until Load has run.
        If YY = 0 Or Me.WindowState = FormWindowState.Minimized Then Exit Sub
        SetScrollBar()
    End Sub

    '-------------------------------------------------------------
    '   中止ボタンのクリックイベントプロシージャ
    '-------------------------------------------------------------
    Private Sub 中止_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 中止.Click
        ' mSimulation.Simulate polls m_bAbort and stops the run; it clears the flag when it starts.
        mSimulation.m_bAbort = True
    End Sub

    '--------------------------------------------------------------------
    '   ステップパネルを画面の高さに合わせて縦に伸縮する
    '--------------------------------------------------------------------
    Private Sub MDIフォームコントロール再配置(ByVal sngScale As Single)
        ' Panel2 and its buttons, frames and lamps are scaled vertically so that the panel is
        ' sngScale * YY high. A scale of 1 gives the design layout again.
        Panel2.Scale(New SizeF(1, sngScale * YY / Panel2.Height))
    End Sub

    '--------------------------------------------------------------------
    '   VScroll1 の設定 (Panel2 が Panel1 に収まらない時だけ表示する)
    '--------------------------------------------------------------------
    Private Sub SetScrollBar()
        ' Back to the top; VScroll1_ValueChanged keeps Panel2.Top at -VScroll1.Value.
        VScroll1.Value = 0
        Panel2.Top = 0
        If Panel1.ClientSize.Height < Panel2.Height Then
            ' VScroll1 sits right of Panel2 and Panel1 widens to show it. The largest value a user
            ' can reach is Maximum - LargeChange + 1, the part of Panel2 below Panel1.
            VScroll1.SetBounds(Panel2.Width, 0, VScroll1.Width, Panel1.ClientSize.Height)
            ' Example: a Panel1 client height of 500 and a Panel2 height of 800 give LargeChange
            ' 500 and Maximum 799. Value then reaches at most 300, so Panel2.Top goes down to -300
            ' and shows the last 500 pixels of the panel.
            VScroll1.LargeChange = Panel1.ClientSize.Height
            ' SmallChange is the step for an arrow click, 30 pixels.
            VScroll1.SmallChange = 30
            VScroll1.Maximum = Panel2.Height - 1
            Panel1.Width = Panel2.Width + VScroll1.Width
        Else
            Panel1.Width = Panel2.Width
        End If
    End Sub

    ''' <summary>
    ''' Waits st milliseconds while keeping the UI responsive. Each pass waits in
    ''' MsgWaitForMultipleObjects, with no handles, until input arrives or the remaining time runs
    ''' out, and a result of 0 pumps messages with DoEvents. For st of 500 the loop ends once Now
    ''' passes the end time, and clicks such as 中止 are handled while it waits.
    ''' </summary>
    Public Sub TimeInterval(ByVal st As Integer)

        Dim endTime As Date


        Try
            endTime = DateTime.Now.AddMilliseconds(st)
            Do While endTime >= DateTime.Now

                ' Math.Max keeps the timeout at 0 or above when Now passes endTime between the
                ' loop test and this call.
                If MsgWaitForMultipleObjects(0, 0, 0, Math.Max(0, CInt(endTime.Subtract(DateTime.Now).TotalMilliseconds)), 255) = 0 Then
                    System.Windows.Forms.Application.DoEvents()
                End If

            Loop
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    '----------------------------------------------------------------------------------
    '   「照査点設定」サブメニューをクリックした時のクリックイベントプロシージャ
    '----------------------------------------------------------------------------------
    Private Sub 照査点1分析_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 照査点1分析.Click



        If Not mDraw.NewForm Is Nothing Then
            If mDraw.NewForm.FlagLineMove Then Exit Sub
        End If

        mSimulation.FlagScreen = False

        If mSimulation.Flagsimu Then Exit Sub

        ' table is shared by the three 照査点分析 buttons, and TableNO records which one it was opened
        ' for. A click for the number already open does nothing, and any other number closes table
        ' so it can reopen below.
        If mDraw.IsFormShown("table") Then
            If mDraw.TableNO = 1 Then Exit Sub
            table.Close()
        End If

        If mDraw.IsFormShown("monitor") Then
            monitor.Close()
        End If

        ' The plot form is closed directly here, and the ElseIf chain closes only the first of
        ' these three children that is open.
        If mDraw.IsFormShown("plotform") Then
            mDraw.NewForm.Close()
        ElseIf mDraw.IsFormShown("EHtable") Then
            EHtable.Close()

        ElseIf mDraw.IsFormShown("result") Then
            Result.Close()
        End If

        軌跡図表示.BackColor = System.Drawing.Color.White
        照査点設定.BackColor = System.Drawing.Color.White
        分析設定.BackColor = System.Drawing.Color.White
        照査点1分析.BackColor = mDraw.ToColor(mDraw.ActiveColor)
        照査点2分析.BackColor = System.Drawing.Color.White
        照査点3分析.BackColor = System.Drawing.Color.White
        分析結果一覧.BackColor = System.Drawing.Color.White

        ' TableNO is set before table is shown, and the check above compares against it on the
        ' next click.
        mDraw.TableNO = 1
        ' Set the Parent Form of the Child window.
        table.MdiParent = Me
        table.Show()

    End Sub
    ''' <summary>
    ''' Same flow as 照査点1分析, with TableNO 2 and its own button highlighted.
    ''' </summary>
    Private Sub 照査点2分析_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 照査点2分析.Click

        If Not mDraw.NewForm Is Nothing Then
            If mDraw.NewForm.FlagLineMove Then Exit Sub
        End If

        mSimulation.FlagScreen = False

        If mSimulation.Flagsimu Then Exit Sub

        If mDraw.IsFormShown("table") Then
            If mDraw.TableNO = 2 Then Exit Sub
            table.Close()
        End If

        If mDraw.IsFormShown("monitor") Then
            monitor.Close()
        End If

        If mDraw.IsFormShown("plotform") Then
            mDraw.NewForm.Close()
        ElseIf mDraw.IsFormShown("EHtable") Then
            EHtable.Close()

        ElseIf mDraw.IsFormShown("result") Then
            Result.Close()
        End If

        軌跡図表示.BackColor = System.Drawing.Color.White
        照査点設定.BackColor = System.Drawing.Color.White
        分析設定.BackColor = System.Drawing.Color.White
        照査点1分析.BackColor = System.Drawing.Color.White
        照査点2分析.BackColor = mDraw.ToColor(mDraw.ActiveColor)
        照査点3分析.BackColor = System.Drawing.Color.White
        分析結果一覧.BackColor = System.Drawing.Color.White

        mDraw.TableNO = 2
        ' Set the Parent Form of the Child window.
        table.MdiParent = Me
        table.Show()

    End Sub

    ''' <summary>
    ''' Same flow as 照査点1分析, with TableNO 3 and its own button highlighted.
    ''' </summary>
    Private Sub 照査点3分析_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 照査点3分析.Click

        If Not mDraw.NewForm Is Nothing Then
            If mDraw.NewForm.FlagLineMove Then Exit Sub
        End If

        mSimulation.FlagScreen = False

        If mSimulation.Flagsimu Then Exit Sub

        If mDraw.IsFormShown("table") Then
            If mDraw.TableNO = 3 Then Exit Sub
            table.Close()
        End If


        If mDraw.IsFormShown("monitor") Then
            monitor.Close()
        End If

        If mDraw.IsFormShown("plotform") Then
            mDraw.NewForm.Close()
        ElseIf mDraw.IsFormShown("EHtable") Then
            EHtable.Close()
        ElseIf mDraw.IsFormShown("result") Then
            Result.Close()
        End If

        軌跡図表示.BackColor = System.Drawing.Color.White
        照査点設定.BackColor = System.Drawing.Color.White
        分析設定.BackColor = System.Drawing.Color.White
        照査点1分析.BackColor = System.Drawing.Color.White
        照査点2分析.BackColor = System.Drawing.Color.White
        照査点3分析.BackColor = mDraw.ToColor(mDraw.ActiveColor)
        分析結果一覧.BackColor = System.Drawing.Color.White

        mDraw.TableNO = 3
        ' Set the Parent Form of the Child window.
        table.MdiParent = Me
        table.Show()

    End Sub


End Class
