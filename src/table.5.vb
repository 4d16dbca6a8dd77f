' Fills the selected SSTab1 tab, computing each tab once, on its first visit. Tabs 1 to 3 share
' one pipeline: require 20 values, compute range, mean and spread in linear and log space plus
' skewness and kurtosis, run normal and log-normal fit tests, choose a distribution from the
' statistics or from OptANL and Opt7, derive the value ProbX spreads above centre, redraw the
' histogram and report that value's rank. Opt89 selects the DataNum or the FNs data set. Results
' go to tab-indexed shared fields such as Ave1 and Sigma1; tab 0 builds pict3's bitmap once and
' tab 4 draws Pic5 and Pic6.
Partial Public Class table
    Inherits System.Windows.Forms.Form
#Region "テーブル画面表示"
    Public Sub テーブル画面表示()
        Dim ip As Integer
        Dim no As Integer
        Dim kNUM As Integer
        Dim lNum1 As Integer
        Dim lsngProb_Renamed As Single
        Dim sngProb As Single
        Dim strVal As String
        ' strVal is used only inside the fallback note shown when neither distribution passes its
        ' test, so the choice on mSimulation.OptDA changes that wording and nothing in the
        ' arithmetic.
        If mSimulation.OptDA Then
            strVal = "K2"
        Else
            strVal = "A2"
        End If
        Dim sx As Single
        Dim ap As Single
        Dim s3 As Single
        Dim sKai As Single
        Dim lngSet As Single
        Dim sngProbX As Single

        ' Each case handles one tab index from 0 to 4; any other index falls through to the final
        ' cursor reset with nothing drawn.
        Select Case SSTab1.SelectedIndex
            Case 0
                Call TabControlArrange(0)
                ' A zero handle means tab 0 has no bitmap yet, so the calculation, the picture and
                ' the bitmap are produced only on that visit; once hBitmap0 is non-zero, later
                ' visits just record the tab and give pict3 focus.
                If hBitmap0 = 0 Then
                    ' table画面照査点計算 runs only when Flagtab1 is True, and it runs before
                    ' DrawSimulation, so the picture is drawn after that calculation for TableNO.
                    If Flagtab1 = True Then Call table画面照査点計算(TableNO)
                    TabOpened(0) = True
                    ' The bitmap is sized to pict3's client area as it is at this moment.
                    hBitmap0 = CreateBitmap(pict3.ClientRectangle.Width, pict3.ClientRectangle.Height, hBitmap0)
                    DrawSimulation()
                    ' FlagBitmapReady is set after drawing and before Refresh, the same order each
                    ' drawing path in this method uses.
                    FlagBitmapReady = True
                    pict3.Refresh()
                End If
                ' currTab remembers, per table number, which tab was last shown; each case writes
                ' its own index here.
                currTab(TableNO) = 0
                pict3.Select()

            Case 1
                Call TabControlArrange(1)

                ' Tabs 1 to 4 blank the coordinate readout in frmMain's status strip; tab 0 leaves
                ' it as it is.
                frmMain.StatusStrip1.Items.Item(2).Text = "( X , Y )=(    ,    )"

                currTab(TableNO) = 1

                ' The whole analysis below runs once per tab. FlagTabReDraw(1) is set True
                ' immediately, so a visit that stops on too little data or a tiny spread is not
                ' repeated until something resets the flag.
                If FlagTabReDraw(1) = False Then

                    '初期化-----------------------------------
                    FlagTabReDraw(1) = True
                    ' Both distribution flags start False; at most one is set again below, and on
                    ' the tiny-spread early exits neither is, so the histogram routine is then
                    ' called with both still False.
                    FlagNormDist(1) = False
                    FlagLogDist(1) = False
                    ' Label8(8) to Label8(21) are enabled only when OptANL is 1; for other modes
                    ' the test area is greyed, although the test values are still computed and
                    ' written.
                    If OptANL = 1 Then
                        For ip = 8 To 21
                            Label8(ip).Enabled = True
                        Next
                    Else
                        For ip = 8 To 21
                            Label8(ip).Enabled = False
                        Next
                    End If

                    ' The Frame1(0) group and its four Option3 buttons are usable only when OptANL
                    ' is 1 and Opt7(1, TableNO) is 0, the mode where the distribution is chosen
                    ' from the test results.
                    If (OptANL = 1) And (Opt7(1, TableNO) = 0) Then
                        Frame1(0).Enabled = True
                        Option3(0).Enabled = True
                        Option3(1).Enabled = True
                        Option3(2).Enabled = True
                        Option3(3).Enabled = True
                    Else
                        Frame1(0).Enabled = False
                        Option3(0).Enabled = False
                        Option3(1).Enabled = False
                        Option3(2).Enabled = False
                        Option3(3).Enabled = False
                    End If

                    'データ数が20未満の場合------------------------
                    If Opt89 Then
                        ' Fewer than 20 values stops tab 1: its result labels are blanked, a
                        ' warning is shown and the method returns before any statistics, so
                        ' Ave1(1) and the other shared results keep whatever they held.
                        If DataNum < 20 Then
                            ' Label7(0) to Label7(10) hold the motion shares, the title, the
                            ' descriptive statistics and the count; Label7(26) is not cleared here
                            ' and keeps its earlier text.
                            For ip = 0 To 10
                                Label7(ip).Text = ""
                            Next ip
                            Label7(90).Text = ""
                            Label7(91).Text = ""
                            Label7(92).Text = ""
                            For ip = 13 To 19
                                Label8(ip).Text = ""
                            Next ip
                            Label7(25).Text = ""
                            Label7(27).Text = ""
                            Label7(28).Text = ""
                            Label7(29).Text = ""
                            ' Returning here skips the final cursor reset, which does not matter
                            ' because the wait cursor has not been set yet on this path.
                            MessageBox.Show("データ数が少ないので解析できません｡" & vbCrLf & "分析データは20以上必要です。", "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        ' The starting values 0 and 10000 bound the search: if every value exceeds
                        ' 10000, D1min stays 10000, and if every value is at most 0, D1max stays
                        ' 0.
                        D1max = 0 : D1min = 10000
                        For ip = 1 To DataNum
                            If sD(ip) > D1max Then D1max = sD(ip)
                            If sD(ip) < D1min Then D1min = sD(ip)
                        Next ip

                        ' Mean and spread take two passes over indices 1 to DataNum: the first
                        ' sums the values for Ave1(1), the second sums squared deviations from
                        ' that mean.
                        sx = 0 : sKai = 0
                        For ip = 1 To DataNum
                            sx = sx + sD(ip)
                        Next ip
                        Ave1(1) = sx / DataNum
                        For ip = 1 To DataNum
                            sKai = sKai + (sD(ip) - Ave1(1)) ^ 2
                        Next ip
                        ' The sum of squared deviations is divided by DataNum - qt before the
                        ' square root; for example, if DataNum - qt is 19 and the sum is 76,
                        ' Sigma1(1) is Sqrt(4) = 2.
                        Sigma1(1) = Math.Sqrt(sKai / (DataNum - qt))

                        ' The same two passes are repeated on natural logarithms, giving Ave2(1)
                        ' and Sigma2(1) for the log-normal test and the exponentiated probability
                        ' value; every value must be positive for these to be finite.
                        sx = 0 : sKai = 0
                        For ip = 1 To DataNum
                            sx = sx + Math.Log(sD(ip))
                        Next ip
                        Ave2(1) = sx / DataNum
                        For ip = 1 To DataNum
                            sKai = sKai + (Math.Log(sD(ip)) - Ave2(1)) ^ 2
                        Next ip
                        Sigma2(1) = Math.Sqrt(sKai / (DataNum - qt))

                        ' The count label shows the number actually analysed: DataNum on this
                        ' branch, FNs on the other.
                        Label7(10).Text = DataNum.ToString

                        ' Label10(22) is written by tab 1 (Label10(23) by tab 2, Label10(24) by
                        ' tab 3), and on both branches of each tab it reports DataNum.
                        Label10(22).Text = "(N= " & DataNum & "回)"

                        ' Format 0.0% multiplies by 100, so 37 of 100 shows as 37.0%; the three
                        ' MotionState shares are divided by DataNum on every branch, including the
                        ' FNs ones.
                        Label7(0).Text = (MotionState(1) / DataNum).ToString("0.0%")
                        Label7(90).Text = "(" & MotionState(1).ToString("###0") & "回)"

                        Label7(1).Text = (MotionState(2) / DataNum).ToString("0.0%")
                        Label7(91).Text = "(" & MotionState(2).ToString("###0") & "回)"

                        Label7(2).Text = (MotionState(3) / DataNum).ToString("0.0%")
                        Label7(92).Text = "(" & MotionState(3).ToString("###0") & "回)"

                        ' Label7(3) names the data set analysed; the FNs branch writes 飛行運動 in the
                        ' same place.
                        Label7(3).Text = "全落石運動"
                        Label7(4).Text = D1max.ToString("##0.000")
                        Label7(5).Text = D1min.ToString("##0.000")
                        Label7(6).Text = Ave1(1).ToString("##0.000")
                        Label7(7).Text = Sigma1(1).ToString("##0.000")

                        ' Skewness and kurtosis divide by Sigma1(1), so they are computed only
                        ' when the spread exceeds 0.001; otherwise the table is filled with dashes
                        ' and the fit tests are skipped.
                        If Sigma1(1) > 0.001 Then
                            '尖度
                            sKai = 0
                            For ip = 1 To DataNum
                                ' Each value is standardised to (x - mean) / Sigma1(1) and raised
                                ' to the fourth power; the sum feeds the sample excess-kurtosis
                                ' formula below.
                                sKai = sKai + ((sD(ip) - Ave1(1)) / Sigma1(1)) ^ 4
                            Next ip
                            ' Sample excess kurtosis: n(n+1)/((n-1)(n-2)(n-3)) times the sum of
                            ' z^4, minus 3(n-1)^2/((n-2)(n-3)). With n = 20 the factors are
                            ' 420/5814 ≈ 0.0722 and 1083/306 ≈ 3.539, so a z^4 sum of 49 gives
                            ' about 0.001. The 20-value minimum keeps every denominator non-zero.
                            ap = sKai * DataNum * (DataNum + 1) / ((DataNum - 1) * (DataNum - 2) * (DataNum - 3)) - 3 * (DataNum - 1) ^ 2 / ((DataNum - 2) * (DataNum - 3))
                            '歪度
                            sKai = 0
                            For ip = 1 To DataNum
                                ' The cubed z-scores feed the skewness formula n/((n-1)(n-2))
                                ' times their sum; with n = 20 that factor is 20/342 ≈ 0.0585.
                                sKai = sKai + ((sD(ip) - Ave1(1)) / Sigma1(1)) ^ 3
                            Next ip
                            s3 = sKai * DataNum / ((DataNum - 1) * (DataNum - 2))
                            Label7(8).Text = ap.ToString("##0.000")
                            Label7(9).Text = s3.ToString("##0.000")
                        Else
                            ' Placeholder dashes go into the skewness, kurtosis and test cells,
                            ' and the distribution result cells 25 to 29 get a longer dash.
                            Label7(8).Text = "  ---   "
                            Label7(9).Text = "  ---   "
                            Label20(0).Text = "(分析対象・・・全落石運動)"

                            For ip = 13 To 18
                                Label8(ip).Text = "  ---   "
                            Next ip

                            Label8(19).Text = "  -----   "
                            For ip = 25 To 29
                                Label7(ip).Text = "  -----   "
                            Next ip
                            ' Label7(26) is then overwritten with strProb and a percent sign, so
                            ' it is the only result cell in the dashed table that keeps a value.
                            Label7(26).Text = strProb & " %"
                            ' In the fixed-distribution modes the test labels are disabled again;
                            ' this repeats the disabling already done at the top of this visit for
                            ' any OptANL other than 1.
                            If OptANL = 2 Or OptANL = 3 Then
                                For ip = 8 To 21
                                    Label8(ip).Enabled = False
                                Next
                            End If

                            ' The histogram is still drawn for a near-constant sample, then the
                            ' method returns before the tests, the distribution choice and the
                            ' rank label.
                            hBitmap1 = CreateBitmap(Pic1.ClientRectangle.Width, Pic1.ClientRectangle.Height, hBitmap1)
                            跳躍量ヒストグラム(hBitmap1, Pic1, TableNO)
                            FlagBitmapReady = True
                            Pic1.Refresh()
                            Pic1.Select()
                            ' Leaving here skips the shared code after this branch, so Label7(27)
                            ' and Label7(28) keep their dashes and ProbX is not applied.
                            Exit Sub
                        End If

                        ' The analysis note is written only after the spread check passes on this
                        ' branch; the early path above wrote the same text itself.
                        Label20(0).Text = "(分析対象・・・全落石運動)"
                        '正常分布検定

                        Me.Cursor = Cursors.WaitCursor
                        ' The code afterwards reads lsngProb_Renamed and sngProb as the normal and
                        ' log-normal test statistics, so these two calls must fill them; the
                        ' normal test gets the linear mean and spread, the log-normal test the
                        ' log-space pair.
                        Call 正規分布検定(sD, DataNum, lsngProb_Renamed, Ave1(1), Sigma1(1))
                        '対数正規分布検定

                        Call 対数正規分布検定(sD, DataNum, sngProb, Ave2(1), Sigma2(1))

                        ' The wait cursor covers only the two test calls; it is restored before
                        ' the result labels are written.
                        Me.Cursor = Cursors.Default
                    Else
                        ' This branch mirrors the one above on sFD counted by FNs, and applies the
                        ' same 20-value minimum to FNs alone.
                        If FNs < 20 Then
                            For ip = 0 To 10
                                Label7(ip).Text = ""
                            Next ip
                            Label7(90).Text = ""
                            Label7(91).Text = ""
                            Label7(92).Text = ""
                            For ip = 13 To 19
                                Label8(ip).Text = ""
                            Next ip
                            Label7(25).Text = ""
                            Label7(27).Text = ""
                            Label7(28).Text = ""
                            Label7(29).Text = ""
                            MessageBox.Show("データ数が少ないので解析できません｡" & vbCrLf & "分析データは20以上必要です。", "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        ' Same starting bounds as above, now over sFD(1) to sFD(FNs).
                        D1max = 0 : D1min = 10000
                        For ip = 1 To FNs
                            If sFD(ip) > D1max Then D1max = sFD(ip)
                            If sFD(ip) < D1min Then D1min = sFD(ip)
                        Next ip

                        sx = 0 : sKai = 0
                        For ip = 1 To FNs
                            sx = sx + sFD(ip)
                        Next ip
                        Ave1(1) = sx / FNs
                        For ip = 1 To FNs
                            sKai = sKai + (sFD(ip) - Ave1(1)) ^ 2
                        Next ip
                        ' The squared deviations are divided by FNs - qt, so the spread is based
                        ' on the subset's own count rather than DataNum.
                        Sigma1(1) = Math.Sqrt(sKai / (FNs - qt))

                        sx = 0 : sKai = 0
                        For ip = 1 To FNs
                            sx = sx + Math.Log(sFD(ip))
                        Next ip
                        Ave2(1) = sx / FNs
                        For ip = 1 To FNs
                            sKai = sKai + (Math.Log(sFD(ip)) - Ave2(1)) ^ 2
                        Next ip
                        ' Log-space mean and spread of the subset; every sFD value must be
                        ' positive for these to be finite.
                        Sigma2(1) = Math.Sqrt(sKai / (FNs - qt))

                        ' FNs is an Integer assigned straight to Text, relying on implicit
                        ' conversion; the DataNum branch calls ToString, and both give the same
                        ' digits.
                        Label7(10).Text = FNs

                        ' The header still uses DataNum, so with DataNum 100 and FNs 60 it reads
                        ' (N= 100回) while Label7(10) shows 60.
                        Label10(22).Text = "(N= " & DataNum & "回)"

                        ' The shares below are also over DataNum, so they are the same on both
                        ' branches.
                        Label7(0).Text = (MotionState(1) / DataNum).ToString("0.0%")
                        Label7(90).Text = "(" & MotionState(1).ToString("###0") & "回)"

                        Label7(1).Text = (MotionState(2) / DataNum).ToString("0.0%")
                        Label7(91).Text = "(" & MotionState(2).ToString("###0") & "回)"

                        Label7(2).Text = (MotionState(3) / DataNum).ToString("0.0%")
                        Label7(92).Text = "(" & MotionState(3).ToString("###0") & "回)"

                        ' Label7(3) marks that the table now covers the 飛行運動 subset.
                        Label7(3).Text = "飛行運動"
                        Label7(4).Text = D1max.ToString("##0.000")
                        Label7(5).Text = D1min.ToString("##0.000")
                        Label7(6).Text = Ave1(1).ToString("##0.000")
                        Label7(7).Text = Sigma1(1).ToString("##0.000")

                        ' Same 0.001 guard as the other branch, now on the subset's spread.
                        If Sigma1(1) > 0.001 Then
                            '尖度
                            sKai = 0
                            For ip = 1 To FNs
                                sKai = sKai + ((sFD(ip) - Ave1(1)) / Sigma1(1)) ^ 4
                            Next ip
                            ' Same excess-kurtosis formula with FNs as n; FNs of at least 20 here
                            ' keeps (FNs-1)(FNs-2)(FNs-3) non-zero.
                            ap = sKai * FNs * (FNs + 1) / ((FNs - 1) * (FNs - 2) * (FNs - 3)) - 3 * (FNs - 1) ^ 2 / ((FNs - 2) * (FNs - 3))
                            '歪度
                            sKai = 0
                            For ip = 1 To FNs
                                sKai = sKai + ((sFD(ip) - Ave1(1)) / Sigma1(1)) ^ 3
                            Next ip
                            ' Same skewness factor with FNs as n.
                            s3 = sKai * FNs / ((FNs - 1) * (FNs - 2))
                            Label7(8).Text = ap.ToString("##0.000")
                            Label7(9).Text = s3.ToString("##0.000")
                        Else
                            Label7(8).Text = "  ---   "
                            Label7(9).Text = "  ---   "
                            ' The note is set here because returning below skips the assignment
                            ' after this If block.
                            Label20(0).Text = "(分析対象・・・飛行運動)"

                            For ip = 13 To 18
                                Label8(ip).Text = "  ---   "
                            Next ip

                            Label8(19).Text = "  -----   "
                            For ip = 25 To 29
                                Label7(ip).Text = "  -----   "
                            Next ip
                            Label7(26).Text = strProb & " %"
                            If OptANL = 2 Or OptANL = 3 Then
                                For ip = 8 To 21
                                    Label8(ip).Enabled = False
                                Next
                            End If

                            ' As on the other branch, the histogram is drawn and the method
                            ' returns before testing.
                            hBitmap1 = CreateBitmap(Pic1.ClientRectangle.Width, Pic1.ClientRectangle.Height, hBitmap1)
                            跳躍量ヒストグラム(hBitmap1, Pic1, TableNO)
                            FlagBitmapReady = True
                            Pic1.Refresh()
                            Pic1.Select()
                            Exit Sub
                        End If
                        Label20(0).Text = "(分析対象・・・飛行運動)"
                        ' On this branch the note is written before the wait cursor is set; the
                        ' DataNum branch does the same two steps in the same order.
                        Me.Cursor = Cursors.WaitCursor

                        '正常分布検定
                        Call 正規分布検定(sFD, FNs, lsngProb_Renamed, Ave1(1), Sigma1(1))

                        '対数正規分布検定
                        Call 対数正規分布検定(sFD, FNs, sngProb, Ave2(1), Sigma2(1))
                        Me.Cursor = Cursors.Default
                    End If

                    ' A statistic at or above sngDV marks the normal fit NG and a smaller one OK;
                    ' the text shows the statistic against sngDV with the sign taken from that
                    ' comparison, so a tie prints ' > ' with NG.
                    If lsngProb_Renamed >= sngDV Then
                        Label8(15).Text = "NG"
                        Label8(13).Text = lsngProb_Renamed.ToString("##0.000") & " > " & sngDV.ToString("##0.000")
                        ' The second cell shows Exp(-statistic/2) beside pV_Renamed, with its sign
                        ' taken from the statistic-versus-sngDV result rather than from comparing
                        ' these two numbers; a statistic of 4 shows 0.135.
                        Label8(14).Text = Math.Exp(-lsngProb_Renamed / 2).ToString("##0.000") & " < " & pV_Renamed.ToString("0.###")
                    Else
                        Label8(15).Text = "OK"
                        Label8(13).Text = lsngProb_Renamed.ToString("##0.000") & " < " & sngDV.ToString("##0.000")
                        Label8(14).Text = Math.Exp(-lsngProb_Renamed / 2).ToString("##0.000") & " > " & pV_Renamed.ToString("0.###")
                    End If
                    ' The log-normal statistic goes through the same comparison into Label8(16) to
                    ' Label8(18).
                    If sngProb >= sngDV Then
                        Label8(18).Text = "NG"
                        Label8(16).Text = sngProb.ToString("##0.000") & " > " & sngDV.ToString("##0.000")
                        Label8(17).Text = Math.Exp(-sngProb / 2).ToString("##0.000") & " < " & pV_Renamed.ToString("0.###")
                    Else
                        Label8(18).Text = "OK"
                        Label8(16).Text = sngProb.ToString("##0.000") & " < " & sngDV.ToString("##0.000")
                        Label8(17).Text = Math.Exp(-sngProb / 2).ToString("##0.000") & " > " & pV_Renamed.ToString("0.###")
                    End If
                    '理論分布決定
                    'NGどちらも不採用 = 11 or 12  正規分布採用 = 1 / 対数正規分布採用 = 2
                    If (lsngProb_Renamed >= sngDV) And (sngProb >= sngDV) Then  'どちらとも現象ではない ＝ NG
                        ' Both statistics are at or above sngDV, so neither fits, but one is still
                        ' picked: the smaller statistic wins, and a tie goes to no = 11, the
                        ' normal case.
                        Label8(19).Text = "どちらの分布にも該当しない"

                        'もし、どちらもだめでも一応採用
                        If sngProb >= lsngProb_Renamed Then
                            ' For example normal 8.1 and log-normal 9.4 with sngDV 6.0 give no =
                            ' 11; swap the two and no = 12.
                            no = 11  '正規分布判定
                        Else
                            no = 12  '対数正規分布判定
                        End If
                    ElseIf lsngProb_Renamed >= sngDV And sngProb < sngDV Then  '対数正規分布採用
                        ' Only the log-normal statistic is below sngDV, so no = 2.
                        Label8(19).Text = "対数正規分布の可能性がある"
                        no = 2
                    ElseIf lsngProb_Renamed < sngDV And sngProb >= sngDV Then  '正規分布採用
                        ' Only the normal statistic is below sngDV, so no = 1.
                        Label8(19).Text = "正規分布の可能性がある"
                        no = 1
                    ElseIf lsngProb_Renamed < sngDV And sngProb < sngDV Then  'どちらも可能性あり(OR)
                        ' Both pass, so the smaller statistic is recommended, ties going to
                        ' normal; normal 3.2 and log-normal 2.5 give no = 2. If a statistic is NaN
                        ' none of the four conditions holds and no stays at its initial 0.
                        If sngProb < lsngProb_Renamed Then
                            Label8(19).Text = "どちらとも可能性あり(対数正規分布推奨)"
                            no = 2
                        Else
                            Label8(19).Text = "どちらとも可能性あり(正規分布推奨)"
                            no = 1
                        End If

                    End If

                    '検定指定がある場合判定結果は無視する
                    If OptANL = 1 Then
                        ' Opt7(1, TableNO) matters only in OptANL mode 1: 0 takes no from above, 1
                        ' forces normal, 2 forces log-normal; any other value leaves both flags
                        ' False and sngProbX at 0.
                        If Opt7(1, TableNO) = 0 Then '自動判定
                            ' no = 11 is the normal pick made when both fits failed; it sets the
                            ' same values as no = 1 but explains the fallback in Label7(29).
                            If no = 11 Then '正規分布採用(どちらもNG)
                                FlagNormDist(1) = True
                                ' For the normal case the probability value is the mean plus ProbX
                                ' spreads: Ave1 3.0, Sigma1 0.5 and ProbX 2.0 give 4.000, shown as
                                ' 4.000(m)  (X~+2.000σ).
                                sngProbX = Ave1(1) + ProbX * Sigma1(1)
                                Label7(27).Text = sngProbX.ToString("##0.000") & "(m)  (X~+" & ProbX.ToString("##0.000") & "σ)"
                                Label7(25).Text = "正規分布"
                                With Label7(29)
                                    ' The fallback note embeds strVal, chosen from
                                    ' mSimulation.OptDA at the top.
                                    .Text = "適合分布なしのため、" & strVal & "値がより判定値に近い分布を採用"
                                    ' The two-line note is placed at Top 186 with Height 25; the
                                    ' single-line notes below use Top 192 and Height 12, so each
                                    ' branch sets both to replace any layout left earlier.
                                    .Top = 186
                                    .Height = 25
                                End With

                            ElseIf no = 12 Then '対数正規分布採用(どちらもNG)
                                ' no = 12 is the log-normal pick made when both fits failed.
                                FlagLogDist(1) = True
                                ' The log-normal probability value is taken in log space and
                                ' exponentiated: Ave2 0.5, Sigma2 0.2 and ProbX 2.0 give Exp(0.9)
                                ' ≈ 2.460.
                                sngProbX = Ave2(1) + ProbX * Sigma2(1)
                                sngProbX = Math.Exp(sngProbX)
                                '理論分布の中央値からどれくらいのσかを求める
                                lngSet = (sngProbX - Ave1(1)) / Sigma1(1)
                                ' lngSet re-expresses that value in linear spreads from Ave1: Ave1
                                ' 1.7 and Sigma1 0.4 give 1.900. Chr(45 - 2*Sign(Sign(lngSet)+1))
                                ' yields '+' (43) when lngSet ≥ 0 and '-' (45) when negative, and
                                ' Abs supplies the magnitude, so the label reads 2.460(m)
                                ' (X~+1.900σ).
                                Label7(27).Text = sngProbX.ToString("##0.000") & "(m)  (X~" & Chr(45 - 2 * Math.Sign(Math.Sign(lngSet) + 1)) & Math.Abs(lngSet).ToString("##0.000") & "σ)"
                                Label7(25).Text = "対数正規分布"
                                With Label7(29)
                                    .Text = "適合分布なしのため、" & strVal & "値がより判定値に近い分布を採用"
                                    .Top = 186
                                    .Height = 25
                                End With

                            ElseIf no = 2 Then '対数正規分布採用
                                ' no = 2 uses the same log-normal arithmetic but labels it as the
                                ' test-based choice.
                                FlagLogDist(1) = True
                                sngProbX = Ave2(1) + ProbX * Sigma2(1)
                                sngProbX = Math.Exp(sngProbX)
                                '理論分布の中央値からどれくらいのσかを求める
                                lngSet = (sngProbX - Ave1(1)) / Sigma1(1)
                                Label7(27).Text = sngProbX.ToString("##0.000") & "(m)  (X~" & Chr(45 - 2 * Math.Sign(Math.Sign(lngSet) + 1)) & Math.Abs(lngSet).ToString("##0.000") & "σ)"
                                Label7(25).Text = "対数正規分布"
                                With Label7(29)
                                    ' Single-line note, so the standard Top 192 and Height 12
                                    ' replace any fallback layout.
                                    .Text = "検定結果に基づく理論分布"
                                    .Top = 192
                                    .Height = 12
                                End With

                            ElseIf no = 1 Then '正規分布採用
                                ' no = 1 is the normal choice backed by the tests; same arithmetic
                                ' as no = 11 with the test-based note.
                                FlagNormDist(1) = True
                                sngProbX = Ave1(1) + ProbX * Sigma1(1)
                                Label7(27).Text = sngProbX.ToString("##0.000") & "(m)  (X~+" & ProbX.ToString("##0.000") & "σ)"
                                Label7(25).Text = "正規分布"
                                With Label7(29)
                                    .Text = "検定結果に基づく理論分布"
                                    .Top = 192
                                    .Height = 12
                                End With

                            End If
                        ElseIf Opt7(1, TableNO) = 1 Then '正規分布
                            ' Opt7 value 1 forces normal regardless of the tests, whose verdict
                            ' still appears in Label8(19).
                            FlagNormDist(1) = True
                            sngProbX = Ave1(1) + ProbX * Sigma1(1)
                            Label7(27).Text = sngProbX.ToString("##0.000") & "(m)  (X~+" & ProbX.ToString("##0.000") & "σ)"
                            Label7(25).Text = "正規分布"
                            With Label7(29)
                                .Text = "指定分布"
                                .Top = 192
                                .Height = 12
                            End With

                        ElseIf Opt7(1, TableNO) = 2 Then '対数正規分布
                            ' Opt7 value 2 forces log-normal; the shown σ offset again comes from
                            ' lngSet measured against the linear mean and spread.
                            FlagLogDist(1) = True
                            sngProbX = Ave2(1) + ProbX * Sigma2(1)
                            sngProbX = Math.Exp(sngProbX)
                            '理論分布の中央値からどれくらいのσかを求める
                            lngSet = (sngProbX - Ave1(1)) / Sigma1(1)
                            Label7(27).Text = sngProbX.ToString("##0.000") & "(m)  (X~" & Chr(45 - 2 * Math.Sign(Math.Sign(lngSet) + 1)) & Math.Abs(lngSet).ToString("##0.000") & "σ)"
                            Label7(25).Text = "対数正規分布"
                            With Label7(29)
                                .Text = "指定分布"
                                .Top = 192
                                .Height = 12
                            End With

                        End If
                    ElseIf OptANL = 2 Then  '必ず正規分布
                        ' OptANL 2 forces normal without consulting Opt7; the test values are
                        ' still written to Label8(13) to Label8(19), which are disabled in this
                        ' mode.
                        FlagNormDist(1) = True
                        Label7(25).Text = "正規分布"
                        With Label7(29)
                            .Text = "指定分布"
                            .Top = 192
                            .Height = 12
                        End With
                        sngProbX = Ave1(1) + ProbX * Sigma1(1)
                        Label7(27).Text = sngProbX.ToString("##0.000") & "(m)  (X~+" & ProbX.ToString("##0.000") & "σ)"

                    Else    '必ず対数正規分布
                        ' Any OptANL other than 1 or 2 forces log-normal.
                        FlagLogDist(1) = True
                        Label7(25).Text = "対数正規分布"
                        With Label7(29)
                            .Text = "指定分布"
                            .Top = 192
                            .Height = 12
                        End With
                        sngProbX = Ave2(1) + ProbX * Sigma2(1)
                        sngProbX = Math.Exp(sngProbX)
                        '理論分布の中央値からどれくらいのσかを求める
                        lngSet = (sngProbX - Ave1(1)) / Sigma1(1)
                        Label7(27).Text = sngProbX.ToString("##0.000") & "(m)  (X~" & Chr(45 - 2 * Math.Sign(Math.Sign(lngSet) + 1)) & Math.Abs(lngSet).ToString("##0.000") & "σ)"
                    End If
                    ' The histogram is redrawn only after this tab's statistics and distribution
                    ' flags have been set.
                    hBitmap1 = CreateBitmap(Pic1.ClientRectangle.Width, Pic1.ClientRectangle.Height, hBitmap1)
                    跳躍量ヒストグラム(hBitmap1, Pic1, TableNO)
                    FlagBitmapReady = True
                    Pic1.Refresh()


                    '信頼度表示

                    If Opt89 Then
                        ' 昇順データ順位を求める receives the analysed array, its count and sngProbX; kNUM as
                        ' left by that call and the matching count feed the ε label.
                        Call 昇順データ順位を求める(sD, DataNum, sngProbX, kNUM)
                        lNum1 = DataNum
                    Else
                        Call 昇順データ順位を求める(sFD, FNs, sngProbX, kNUM)
                        lNum1 = FNs
                    End If

                    ' kNUM * 100 / lNum1 uses floating division: kNUM 19 with lNum1 20 shows
                    ' ε=95.0(%) (19/20).
                    Label7(28).Text = ("ε=" & (kNUM * 100 / lNum1).ToString("##0.0") & "(%) (" & kNUM & "/" & lNum1 & ")")
                End If
                ' Focus goes to Pic1 on every visit to tab 1 that gets this far, including later
                ' ones that skip the analysis.
                Pic1.Select()
            Case 2
                ' Tab 2 repeats the tab 1 pipeline on sV or sFV, writing slot 2 of the shared
                ' arrays, Label9 for the test cells, Label7(34) to Label7(56) plus Label7(88),
                ' Label7(93) and Label7(94) for the table, and Pic2 for the histogram.
                Call TabControlArrange(2)
                frmMain.StatusStrip1.Items.Item(2).Text = "( X , Y )=(    ,    )"
                currTab(TableNO) = 2

                ' FlagTabReDraw(2) guards tab 2 independently of the other tabs, so each tab
                ' computes on its own first visit.
                If FlagTabReDraw(2) = False Then

                    'グラフ描画そのものの初期化処理
                    FlagTabReDraw(2) = True
                    FlagNormDist(2) = False
                    FlagLogDist(2) = False

                    'ラベルの初期化
                    If OptANL = 1 Then
                        ' Label9(8) to Label9(21) follow the same OptANL rule as Label8 on tab 1.
                        For ip = 8 To 21
                            Label9(ip).Enabled = True
                        Next
                    Else
                        For ip = 8 To 21
                            Label9(ip).Enabled = False
                        Next
                    End If

                    ' Frame1(1) and the Option4 buttons are enabled only when OptANL is 1 and
                    ' Opt7(2, TableNO) is 0.
                    If (OptANL = 1) And (Opt7(2, TableNO) = 0) Then
                        Frame1(1).Enabled = True
                        Option4(0).Enabled = True
                        Option4(1).Enabled = True
                        Option4(2).Enabled = True
                        Option4(3).Enabled = True
                    Else
                        Frame1(1).Enabled = False
                        Option4(0).Enabled = False
                        Option4(1).Enabled = False
                        Option4(2).Enabled = False
                        Option4(3).Enabled = False
                    End If

                    'データ数が20未満の場合

                    If Opt89 Then
                        ' Same 20-value minimum; the labels cleared are tab 2's counterparts, and
                        ' Label7(53) is left as it is.
                        If DataNum < 20 Then
                            For ip = 34 To 44
                                Label7(ip).Text = ""
                            Next ip
                            Label7(88).Text = ""
                            Label7(93).Text = ""
                            Label7(94).Text = ""
                            For ip = 13 To 19
                                Label9(ip).Text = ""
                            Next ip
                            Label7(52).Text = ""
                            Label7(54).Text = ""
                            Label7(55).Text = ""
                            Label7(56).Text = ""
                            MessageBox.Show("データ数が少ないので解析できません｡" & vbCrLf & "分析データは20以上必要です。", "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        ' V1max and V1min use the same 0 and 10000 starting bounds as tab 1.
                        V1max = 0 : V1min = 10000
                        For ip = 1 To DataNum
                            If sV(ip) > V1max Then V1max = sV(ip)
                            If sV(ip) < V1min Then V1min = sV(ip)
                        Next ip

                        sx = 0 : sKai = 0
                        For ip = 1 To DataNum
                            sx = sx + sV(ip)
                        Next ip
                        ' Ave1(2) and Sigma1(2) are tab 2's linear mean and spread, separate from
                        ' tab 1's slot.
                        Ave1(2) = sx / DataNum
                        For ip = 1 To DataNum
                            sKai = sKai + (sV(ip) - Ave1(2)) ^ 2
                        Next ip
                        Sigma1(2) = Math.Sqrt(sKai / (DataNum - qt))

                        sx = 0 : sKai = 0
                        For ip = 1 To DataNum
                            sx = sx + Math.Log(sV(ip))
                        Next ip
                        ' Log-space mean for tab 2; a zero or negative value in sV makes it
                        ' non-finite.
                        Ave2(2) = sx / DataNum
                        For ip = 1 To DataNum
                            sKai = sKai + (Math.Log(sV(ip)) - Ave2(2)) ^ 2
                        Next ip
                        Sigma2(2) = Math.Sqrt(sKai / (DataNum - qt))

                        ' DataNum goes to Text by implicit conversion here, where tab 1 calls
                        ' ToString.
                        Label7(44).Text = DataNum

                        Label10(23).Text = "(N= " & DataNum & "回)"

                        Label7(34).Text = (MotionState(1) / DataNum).ToString("0.0%")
                        Label7(88).Text = "(" & MotionState(1).ToString("###0") & "回)"

                        Label7(35).Text = (MotionState(2) / DataNum).ToString("0.0%")
                        Label7(93).Text = "(" & MotionState(2).ToString("###0") & "回)"

                        Label7(36).Text = (MotionState(3) / DataNum).ToString("0.0%")
                        Label7(94).Text = "(" & MotionState(3).ToString("###0") & "回)"

                        Label7(37).Text = "全落石運動"
                        Label7(38).Text = V1max.ToString("##0.000")
                        Label7(39).Text = V1min.ToString("##0.000")
                        Label7(40).Text = Ave1(2).ToString("##0.000")
                        Label7(41).Text = Sigma1(2).ToString("##0.000")
                        ' Same 0.001 spread guard as tab 1, protecting the z-score divisions.
                        If Sigma1(2) > 0.001 Then
                            '尖度
                            sKai = 0
                            For ip = 1 To DataNum
                                sKai = sKai + ((sV(ip) - Ave1(2)) / Sigma1(2)) ^ 4
                            Next ip
                            ' Kurtosis formula identical to tab 1, applied to sV.
                            ap = sKai * DataNum * (DataNum + 1) / ((DataNum - 1) * (DataNum - 2) * (DataNum - 3)) - 3 * (DataNum - 1) ^ 2 / ((DataNum - 2) * (DataNum - 3))
                            '歪度
                            sKai = 0
                            For ip = 1 To DataNum
                                sKai = sKai + ((sV(ip) - Ave1(2)) / Sigma1(2)) ^ 3
                            Next ip
                            s3 = sKai * DataNum / ((DataNum - 1) * (DataNum - 2))
                            Label7(42).Text = ap.ToString("##0.000")
                            Label7(43).Text = s3.ToString("##0.000")
                        Else
                            ' Dashed placeholders for tab 2; Label7(53) then receives strProb.
                            Label7(42).Text = "  ---   "
                            Label7(43).Text = "  ---   "
                            Label20(1).Text = "(分析対象・・・全落石運動)"
                            For ip = 13 To 18
                                Label9(ip).Text = "  ---   "
                            Next ip

                            Label9(19).Text = "  -----   "
                            For ip = 52 To 56
                                Label7(ip).Text = "  -----   "
                            Next ip
                            Label7(53).Text = strProb & " %"

                            If OptANL = 2 Or OptANL = 3 Then
                                For ip = 8 To 21
                                    Label9(ip).Enabled = False
                                Next
                            End If

                            ' 線速度ヒストグラム takes a fourth argument, 0 in both tab 2 calls; the tab 1
                            ' histogram call has no such argument.
                            hBitmap2 = CreateBitmap(Pic2.ClientRectangle.Width, Pic2.ClientRectangle.Height, hBitmap2)
                            線速度ヒストグラム(hBitmap2, Pic2, TableNO, 0)
                            FlagBitmapReady = True
                            Pic2.Refresh()
                            Pic2.Select()
                            Exit Sub
                        End If

                        '全落石運動
                        Label20(1).Text = "(分析対象・・・全落石運動)"

                        '正常分布検定
                        Me.Cursor = Cursors.WaitCursor

                        ' The tab 2 tests use Ave1(2), Sigma1(2), Ave2(2) and Sigma2(2), so they
                        ' must follow the computations above.
                        Call 正規分布検定(sV, DataNum, lsngProb_Renamed, Ave1(2), Sigma1(2))
                        '対数正規分布検定
                        Call 対数正規分布検定(sV, DataNum, sngProb, Ave2(2), Sigma2(2))

                        Me.Cursor = Cursors.Default

                    Else
                        'データ数が20未満の場合----------------------------------------------------
                        If FNs < 20 Then
                            For ip = 34 To 44
                                Label7(ip).Text = ""
                            Next ip
                            Label7(88).Text = ""
                            Label7(93).Text = ""
                            Label7(94).Text = ""

                            For ip = 13 To 19
                                Label9(ip).Text = ""
                            Next ip

                            Label7(52).Text = ""
                            Label7(54).Text = ""
                            Label7(55).Text = ""
                            Label7(56).Text = ""
                            MessageBox.Show("データ数が少ないので解析できません｡" & vbCrLf & "分析データは20以上必要です。", "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        ' FNs branch of tab 2, on sFV.
                        V1max = 0 : V1min = 10000
                        For ip = 1 To FNs
                            If sFV(ip) > V1max Then V1max = sFV(ip)
                            If sFV(ip) < V1min Then V1min = sFV(ip)
                        Next ip

                        sx = 0 : sKai = 0
                        For ip = 1 To FNs
                            sx = sx + sFV(ip)
                        Next ip
                        Ave1(2) = sx / FNs
                        For ip = 1 To FNs
                            sKai = sKai + (sFV(ip) - Ave1(2)) ^ 2
                        Next ip
                        Sigma1(2) = Math.Sqrt(sKai / (FNs - qt))

                        sx = 0 : sKai = 0
                        For ip = 1 To FNs
                            sx = sx + Math.Log(sFV(ip))
                        Next ip
                        Ave2(2) = sx / FNs
                        For ip = 1 To FNs
                            sKai = sKai + (Math.Log(sFV(ip)) - Ave2(2)) ^ 2
                        Next ip
                        Sigma2(2) = Math.Sqrt(sKai / (FNs - qt))

                        ' FNs is written by implicit conversion; the header below still shows
                        ' DataNum.
                        Label7(44).Text = FNs

                        Label10(23).Text = "(N= " & DataNum & "回)"

                        Label7(34).Text = (MotionState(1) / DataNum).ToString("0.0%")
                        Label7(88).Text = "(" & MotionState(1).ToString("###0") & "回)"

                        Label7(35).Text = (MotionState(2) / DataNum).ToString("0.0%")
                        Label7(93).Text = "(" & MotionState(2).ToString("###0") & "回)"

                        Label7(36).Text = (MotionState(3) / DataNum).ToString("0.0%")
                        Label7(94).Text = "(" & MotionState(3).ToString("###0") & "回)"

                        Label7(37).Text = "飛行運動"
                        Label7(38).Text = V1max.ToString("##0.000")
                        Label7(39).Text = V1min.ToString("##0.000")
                        Label7(40).Text = Ave1(2).ToString("##0.000")
                        Label7(41).Text = Sigma1(2).ToString("##0.000")
                        ' Same spread guard on the sFV subset.
                        If Sigma1(2) > 0.001 Then
                            '尖度
                            sKai = 0
                            For ip = 1 To FNs
                                sKai = sKai + ((sFV(ip) - Ave1(2)) / Sigma1(2)) ^ 4
                            Next ip
                            ap = sKai * FNs * (FNs + 1) / ((FNs - 1) * (FNs - 2) * (FNs - 3)) - 3 * (FNs - 1) ^ 2 / ((FNs - 2) * (FNs - 3))
                            '歪度
                            sKai = 0
                            For ip = 1 To FNs
                                sKai = sKai + ((sFV(ip) - Ave1(2)) / Sigma1(2)) ^ 3
                            Next ip
                            ' Skewness of the subset with FNs as n.
                            s3 = sKai * FNs / ((FNs - 1) * (FNs - 2))
                            Label7(42).Text = ap.ToString("##0.000")
                            Label7(43).Text = s3.ToString("##0.000")
                        Else
                            Label7(42).Text = "  ---   "
                            Label7(43).Text = "  ---   "
                            ' The note is set before the early exit, matching tab 1's FNs branch.
                            Label20(1).Text = "(分析対象・・・飛行運動)"
                            For ip = 13 To 18
                                Label9(ip).Text = "  ---   "
                            Next ip

                            Label9(19).Text = "  -----   "
                            For ip = 52 To 56
                                Label7(ip).Text = "  -----   "
                            Next ip
                            Label7(53).Text = strProb & " %"
                            If OptANL = 2 Or OptANL = 3 Then
                                For ip = 8 To 21
                                    Label9(ip).Enabled = False
                                Next
                            End If

                            ' The histogram is drawn and the method returns before testing.
                            hBitmap2 = CreateBitmap(Pic2.ClientRectangle.Width, Pic2.ClientRectangle.Height, hBitmap2)
                            線速度ヒストグラム(hBitmap2, Pic2, TableNO, 0)
                            FlagBitmapReady = True
                            Pic2.Refresh()
                            Pic2.Select()
                            Exit Sub
                        End If
                        '飛行運動
                        Label20(1).Text = "(分析対象・・・飛行運動)"

                        '正常分布検定
                        Me.Cursor = Cursors.WaitCursor


                        ' Same test calls on the sFV subset with FNs as the count.
                        Call 正規分布検定(sFV, FNs, lsngProb_Renamed, Ave1(2), Sigma1(2))
                        '対数正規分布検定
                        Call 対数正規分布検定(sFV, FNs, sngProb, Ave2(2), Sigma2(2))
                        Me.Cursor = Cursors.Default

                    End If

                    '検定値と判定結果の表示
                    If lsngProb_Renamed >= sngDV Then
                        ' The test display and distribution choice below repeat tab 1 exactly,
                        ' writing Label9(13) to Label9(19).
                        Label9(15).Text = "NG"
                        Label9(13).Text = lsngProb_Renamed.ToString("##0.000") & " > " & sngDV.ToString("##0.000")
                        Label9(14).Text = Math.Exp(-lsngProb_Renamed / 2).ToString("##0.000") & " < " & pV_Renamed.ToString("0.###")
                    Else
                        Label9(15).Text = "OK"
                        Label9(13).Text = lsngProb_Renamed.ToString("##0.000") & " < " & sngDV.ToString("##0.000")
                        Label9(14).Text = Math.Exp(-lsngProb_Renamed / 2).ToString("##0.000") & " > " & pV_Renamed.ToString("0.###")
                    End If
                    If sngProb >= sngDV Then
                        Label9(18).Text = "NG"
                        Label9(16).Text = sngProb.ToString("##0.000") & " > " & sngDV.ToString("##0.000")
                        Label9(17).Text = Math.Exp(-sngProb / 2).ToString("##0.000") & " < " & pV_Renamed.ToString("0.###")
                    Else
                        Label9(18).Text = "OK"
                        Label9(16).Text = sngProb.ToString("##0.000") & " < " & sngDV.ToString("##0.000")
                        Label9(17).Text = Math.Exp(-sngProb / 2).ToString("##0.000") & " > " & pV_Renamed.ToString("0.###")
                    End If
                    '理論分布決定
                    'NGどちらも不採用 = 11 or 12  正規分布採用 = 1 / 対数正規分布採用 = 2
                    If (lsngProb_Renamed >= sngDV) And (sngProb >= sngDV) Then  'どちらとも現象ではない ＝ NG
                        ' Both fail: the smaller statistic still selects no = 11 or 12, with
                        ' normal winning ties.
                        Label9(19).Text = "どちらの分布にも該当しない"

                        'もし、どちらもだめでも一応採用
                        If sngProb >= lsngProb_Renamed Then
                            no = 11  '正規分布判定
                        Else
                            no = 12  '対数正規分布判定
                        End If
                    ElseIf lsngProb_Renamed >= sngDV And sngProb < sngDV Then  '対数正規分布採用
                        Label9(19).Text = "対数正規分布の可能性がある"
                        no = 2
                    ElseIf lsngProb_Renamed < sngDV And sngProb >= sngDV Then  '正規分布採用
                        Label9(19).Text = "正規分布の可能性がある"
                        no = 1
                    ElseIf lsngProb_Renamed < sngDV And sngProb < sngDV Then  'どちらも可能性あり(OR)
                        If sngProb < lsngProb_Renamed Then
                            Label9(19).Text = "どちらとも可能性あり(対数正規分布推奨)"
                            no = 2
                        Else
                            Label9(19).Text = "どちらとも可能性あり(正規分布推奨)"
                            no = 1
                        End If

                    End If

                    '検定指定がある場合判定結果は無視する
                    If OptANL = 1 Then
                        ' Opt7(2, TableNO) is tab 2's own selector, independent of tab 1's.
                        If Opt7(2, TableNO) = 0 Then '自動判定
                            If no = 11 Then '正規分布採用(どちらもNG)
                                FlagNormDist(2) = True
                                sngProbX = Ave1(2) + ProbX * Sigma1(2)
                                ' Tab 2 labels use (m/s) and put a space after '+', so 4.000 with
                                ' ProbX 2 reads 4.000(m/s)  (X~+ 2.000σ).
                                Label7(54).Text = sngProbX.ToString("##0.000") & "(m/s)  (X~+ " & ProbX.ToString("##0.000") & "σ)"
                                Label7(52).Text = "正規分布"
                                With Label7(56)
                                    .Text = "適合分布なしのため、" & strVal & "値がより判定値に近い分布を採用"
                                    .Top = 186
                                    .Height = 25
                                End With
                            ElseIf no = 12 Then '対数正規分布採用(どちらもNG)
                                FlagLogDist(2) = True
                                sngProbX = Ave2(2) + ProbX * Sigma2(2)
                                sngProbX = Math.Exp(sngProbX)
                                '理論分布の中央値からどれくらいのσかを求める
                                lngSet = (sngProbX - Ave1(2)) / Sigma1(2)
                                ' On this tab a space separates the sign from the magnitude, so
                                ' lngSet -0.4 gives (X~- 0.400σ).
                                Label7(54).Text = sngProbX.ToString("##0.000") & "(m/s)  (X~" & Chr(45 - 2 * Math.Sign(Math.Sign(lngSet) + 1)) & " " & Math.Abs(lngSet).ToString("##0.000") & "σ)"
                                Label7(52).Text = "対数正規分布"
                                With Label7(56)
                                    .Text = "適合分布なしのため、" & strVal & "値がより判定値に近い分布を採用"
                                    .Top = 186
                                    .Height = 25
                                End With
                            ElseIf no = 2 Then '対数正規分布採用
                                FlagLogDist(2) = True
                                sngProbX = Ave2(2) + ProbX * Sigma2(2)
                                sngProbX = Math.Exp(sngProbX)
                                '理論分布の中央値からどれくらいのσかを求める
                                lngSet = (sngProbX - Ave1(2)) / Sigma1(2)
                                Label7(54).Text = sngProbX.ToString("##0.000") & "(m/s)  (X~" & Chr(45 - 2 * Math.Sign(Math.Sign(lngSet) + 1)) & " " & Math.Abs(lngSet).ToString("##0.000") & "σ)"
                                Label7(52).Text = "対数正規分布"
                                With Label7(56)
                                    ' The single-line test-based note uses the standard Top 192
                                    ' and Height 12.
                                    .Text = "検定結果に基づく理論分布"
                                    .Top = 192
                                    .Height = 12
                                End With
                            ElseIf no = 1 Then '正規分布採用
                                FlagNormDist(2) = True
                                sngProbX = Ave1(2) + ProbX * Sigma1(2)
                                Label7(54).Text = sngProbX.ToString("##0.000") & "(m/s)  (X~+ " & ProbX.ToString("##0.000") & "σ)"
                                Label7(52).Text = "正規分布"
                                With Label7(56)
                                    .Text = "検定結果に基づく理論分布"
                                    .Top = 192
                                    .Height = 12
                                End With
                            End If
                        ElseIf Opt7(2, TableNO) = 1 Then '正規分布
                            ' Opt7 value 1 forces normal for tab 2.
                            FlagNormDist(2) = True
                            sngProbX = Ave1(2) + ProbX * Sigma1(2)
                            Label7(54).Text = sngProbX.ToString("##0.000") & "(m/s)  (X~+ " & ProbX.ToString("##0.000") & "σ)"
                            Label7(52).Text = "正規分布"
                            With Label7(56)
                                .Text = "指定分布"
                                .Top = 192
                                .Height = 12
                            End With
                        ElseIf Opt7(2, TableNO) = 2 Then '対数正規分布
                            ' Opt7 value 2 forces log-normal for tab 2.
                            FlagLogDist(2) = True
                            sngProbX = Ave2(2) + ProbX * Sigma2(2)
                            sngProbX = Math.Exp(sngProbX)
                            '理論分布の中央値からどれくらいのσかを求める
                            lngSet = (sngProbX - Ave1(2)) / Sigma1(2)
                            Label7(54).Text = sngProbX.ToString("##0.000") & "(m/s)  (X~" & Chr(45 - 2 * Math.Sign(Math.Sign(lngSet) + 1)) & " " & Math.Abs(lngSet).ToString("##0.000") & "σ)"
                            Label7(52).Text = "対数正規分布"

                            With Label7(56)
                                .Text = "指定分布"
                                .Top = 192
                                .Height = 12
                            End With
                        End If
                    ElseIf OptANL = 2 Then '必ず正規分布
                        ' OptANL 2 forces normal without consulting Opt7.
                        FlagNormDist(2) = True
                        Label7(52).Text = "正規分布"
                        With Label7(56)
                            .Text = "指定分布"
                            .Top = 192
                            .Height = 12
                        End With
                        sngProbX = Ave1(2) + ProbX * Sigma1(2)
                        Label7(54).Text = sngProbX.ToString("##0.000") & "(m/s)  (X~+ " & ProbX.ToString("##0.000") & "σ)"
                    Else    '必ず対数正規分布
                        '検定指定がある場合判定結果は無視する
                        FlagLogDist(2) = True
                        ' Any OptANL other than 1 or 2 forces log-normal.
                        Label7(52).Text = "対数正規分布"
                        With Label7(56)
                            .Text = "指定分布"
                            .Top = 192
                            .Height = 12
                        End With
                        sngProbX = Ave2(2) + ProbX * Sigma2(2)
                        sngProbX = Math.Exp(sngProbX)
                        '理論分布の中央値からどれくらいのσかを求める
                        lngSet = (sngProbX - Ave1(2)) / Sigma1(2)
                        Label7(54).Text = sngProbX.ToString("##0.000") & "(m/s)  (X~" & Chr(45 - 2 * Math.Sign(Math.Sign(lngSet) + 1)) & " " & Math.Abs(lngSet).ToString("##0.000") & "σ)"
                    End If
                    ' The histogram is redrawn after this tab's flags and statistics are set.
                    hBitmap2 = CreateBitmap(Pic2.ClientRectangle.Width, Pic2.ClientRectangle.Height, hBitmap2)
                    線速度ヒストグラム(hBitmap2, Pic2, TableNO, 0)
                    FlagBitmapReady = True
                    Pic2.Refresh()

                    '信頼度表示

                    If Opt89 Then
                        ' The rank is computed on the same array the statistics used.
                        Call 昇順データ順位を求める(sV, DataNum, sngProbX, kNUM)
                        lNum1 = DataNum
                    Else
                        Call 昇順データ順位を求める(sFV, FNs, sngProbX, kNUM)
                        lNum1 = FNs
                    End If
                    ' Same floating division as tab 1: kNUM 57 with lNum1 60 shows ε=95.0(%)
                    ' (57/60).
                    Label7(55).Text = "ε=" & (kNUM * 100 / lNum1).ToString("##0.0") & "(%) (" & kNUM & "/" & lNum1 & ")"

                End If
                ' Pic2 gets focus on every visit to tab 2 that reaches this point.
                Pic2.Select()
            Case 3
                ' Tab 3 repeats the pipeline on sE or sFE with slot 3, Label10 for the test cells,
                ' Label7(63) to Label7(83) and Label7(95) to Label7(97) for the table, units (KJ),
                ' and Pic3.
                Call TabControlArrange(3)
                frmMain.StatusStrip1.Items.Item(2).Text = "( X , Y )=(    ,    )"
                currTab(TableNO) = 3

                ' FlagTabReDraw(3) makes tab 3 compute once, independently of tabs 1 and 2.
                If FlagTabReDraw(3) = False Then

                    'グラフ描画そのものの初期化処理
                    FlagTabReDraw(3) = True
                    FlagNormDist(3) = False
                    FlagLogDist(3) = False

                    'ラベルの初期化
                    If OptANL = 1 Then
                        ' Only Label10 indexes 8 to 21 are toggled, leaving Label10(22) to
                        ' Label10(24), the N labels written by tabs 1 to 3, untouched.
                        For ip = 8 To 21
                            Label10(ip).Enabled = True
                        Next
                    Else
                        For ip = 8 To 21
                            Label10(ip).Enabled = False
                        Next
                    End If

                    ' Frame1(2) and the Option5 buttons are enabled only when OptANL is 1 and
                    ' Opt7(3, TableNO) is 0.
                    If (OptANL = 1) And (Opt7(3, TableNO) = 0) Then
                        Frame1(2).Enabled = True
                        Option5(0).Enabled = True
                        Option5(1).Enabled = True
                        Option5(2).Enabled = True
                        Option5(3).Enabled = True
                    Else
                        Frame1(2).Enabled = False
                        Option5(0).Enabled = False
                        Option5(1).Enabled = False
                        Option5(2).Enabled = False
                        Option5(3).Enabled = False
                    End If

                    'データ数が20未満の場合

                    If Opt89 Then
                        ' Same 20-value minimum; Label7(80) is not cleared.
                        If DataNum < 20 Then
                            For ip = 63 To 73
                                Label7(ip).Text = ""
                            Next ip
                            Label7(95).Text = ""
                            Label7(96).Text = ""
                            Label7(97).Text = ""
                            For ip = 13 To 19
                                Label10(ip).Text = ""
                            Next ip

                            Label7(79).Text = ""
                            Label7(81).Text = ""
                            Label7(82).Text = ""
                            Label7(83).Text = ""
                            MessageBox.Show("データ数が少ないので解析できません｡" & vbCrLf & "分析データは20以上必要です。", "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        ' E1max and E1min use the same 0 and 10000 starting bounds.
                        E1max = 0 : E1min = 10000
                        For ip = 1 To DataNum
                            If sE(ip) > E1max Then E1max = sE(ip)
                            If sE(ip) < E1min Then E1min = sE(ip)
                        Next ip

                        sx = 0 : sKai = 0
                        For ip = 1 To DataNum
                            sx = sx + sE(ip)
                        Next ip
                        Ave1(3) = sx / DataNum
                        For ip = 1 To DataNum
                            sKai = sKai + (sE(ip) - Ave1(3)) ^ 2
                        Next ip
                        Sigma1(3) = Math.Sqrt(sKai / (DataNum - qt))

                        sx = 0 : sKai = 0
                        For ip = 1 To DataNum
                            sx = sx + Math.Log(sE(ip))
                        Next ip
                        Ave2(3) = sx / DataNum
                        For ip = 1 To DataNum
                            sKai = sKai + (Math.Log(sE(ip)) - Ave2(3)) ^ 2
                        Next ip
                        Sigma2(3) = Math.Sqrt(sKai / (DataNum - qt))

                        ' DataNum is written by implicit conversion.
                        Label7(73).Text = DataNum

                        ' Label10(24) is tab 3's N label, outside the 8 to 21 range toggled above.
                        Label10(24).Text = "(N= " & DataNum & "回)"

                        Label7(63).Text = (MotionState(1) / DataNum).ToString("0.0%")
                        Label7(95).Text = "(" & MotionState(1).ToString("###0") & "回)"

                        Label7(64).Text = (MotionState(2) / DataNum).ToString("0.0%")
                        Label7(96).Text = "(" & MotionState(2).ToString("###0") & "回)"

                        Label7(65).Text = (MotionState(3) / DataNum).ToString("0.0%")
                        Label7(97).Text = "(" & MotionState(3).ToString("###0") & "回)"


                        Label7(66).Text = "全落石運動"
                        Label7(67).Text = E1max.ToString("##0.000")
                        Label7(68).Text = E1min.ToString("##0.000")
                        Label7(69).Text = Ave1(3).ToString("##0.000")
                        Label7(70).Text = Sigma1(3).ToString("##0.000")

                        ' Same 0.001 spread guard before the z-score divisions.
                        If Sigma1(3) > 0.001 Then
                            '尖度
                            sKai = 0
                            For ip = 1 To DataNum
                                sKai = sKai + ((sE(ip) - Ave1(3)) / Sigma1(3)) ^ 4
                            Next ip
                            ' Kurtosis formula identical to the other tabs, on sE.
                            ap = sKai * DataNum * (DataNum + 1) / ((DataNum - 1) * (DataNum - 2) * (DataNum - 3)) - 3 * (DataNum - 1) ^ 2 / ((DataNum - 2) * (DataNum - 3))
                            '歪度
                            sKai = 0
                            For ip = 1 To DataNum
                                sKai = sKai + ((sE(ip) - Ave1(3)) / Sigma1(3)) ^ 3
                            Next ip
                            s3 = sKai * DataNum / ((DataNum - 1) * (DataNum - 2))
                            Label7(71).Text = ap.ToString("##0.000")
                            Label7(72).Text = s3.ToString("##0.000")
                        Else
                            Label7(71).Text = "  ---   "
                            Label7(72).Text = "  ---   "
                            ' The note is set before the early exit so it is present on the dashed
                            ' table too.
                            Label20(2).Text = "(分析対象・・・全落石運動)"

                            For ip = 13 To 18
                                Label10(ip).Text = "  ---   "
                            Next ip

                            Label10(19).Text = "  -----   "
                            For ip = 79 To 83
                                Label7(ip).Text = "  -----   "
                            Next ip
                            Label7(80).Text = strProb & " %"
                            If OptANL = 2 Or OptANL = 3 Then
                                For ip = 8 To 21
                                    Label10(ip).Enabled = False
                                Next
                            End If

                            ' エネルギーヒストグラム takes the same trailing 0 as the tab 2 histogram call.
                            hBitmap3 = CreateBitmap(Pic3.ClientRectangle.Width, Pic3.ClientRectangle.Height, hBitmap3)
                            エネルギーヒストグラム(hBitmap3, Pic3, TableNO, 0)
                            FlagBitmapReady = True
                            Pic3.Refresh()
                            Pic3.Select()
                            Exit Sub
                        End If

                        '全落石運動
                        Label20(2).Text = "(分析対象・・・全落石運動)"

                        '正常分布検定
                        Me.Cursor = Cursors.WaitCursor

                        ' The tab 3 tests use slot 3 of the mean and spread arrays.
                        Call 正規分布検定(sE, DataNum, lsngProb_Renamed, Ave1(3), Sigma1(3))
                        '対数正規分布検定
                        Call 対数正規分布検定(sE, DataNum, sngProb, Ave2(3), Sigma2(3))

                        Me.Cursor = Cursors.Default
                    Else
                        'データ数が20未満の場合

                        If FNs < 20 Then
                            For ip = 63 To 73
                                Label7(ip).Text = ""
                            Next ip
                            Label7(95).Text = ""
                            Label7(96).Text = ""
                            Label7(97).Text = ""
                            For ip = 13 To 19
                                Label10(ip).Text = ""
                            Next ip

                            Label7(79).Text = ""
                            Label7(81).Text = ""
                            Label7(82).Text = ""
                            Label7(83).Text = ""
                            MessageBox.Show("データ数が少ないので解析できません｡" & vbCrLf & "分析データは20以上必要です。", "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        ' FNs branch of tab 3, on sFE.
                        E1max = 0 : E1min = 10000
                        For ip = 1 To FNs
                            If sFE(ip) > E1max Then E1max = sFE(ip)
                            If sFE(ip) < E1min Then E1min = sFE(ip)
                        Next ip

                        sx = 0 : sKai = 0
                        For ip = 1 To FNs
                            sx = sx + sFE(ip)
                        Next ip
                        Ave1(3) = sx / FNs
                        For ip = 1 To FNs
                            sKai = sKai + (sFE(ip) - Ave1(3)) ^ 2
                        Next ip
                        Sigma1(3) = Math.Sqrt(sKai / (FNs - qt))

                        sx = 0 : sKai = 0
                        For ip = 1 To FNs
                            sx = sx + Math.Log(sFE(ip))
                        Next ip
                        Ave2(3) = sx / FNs
                        For ip = 1 To FNs
                            sKai = sKai + (Math.Log(sFE(ip)) - Ave2(3)) ^ 2
                        Next ip
                        Sigma2(3) = Math.Sqrt(sKai / (FNs - qt))

                        ' FNs is written by implicit conversion; the header below still shows
                        ' DataNum.
                        Label7(73).Text = FNs

                        Label10(24).Text = "(N= " & DataNum & "回)"

                        Label7(63).Text = (MotionState(1) / DataNum).ToString("0.0%")
                        Label7(95).Text = "(" & MotionState(1).ToString("###0") & "回)"

                        Label7(64).Text = (MotionState(2) / DataNum).ToString("0.0%")
                        Label7(96).Text = "(" & MotionState(2).ToString("###0") & "回)"

                        Label7(65).Text = (MotionState(3) / DataNum).ToString("0.0%")
                        Label7(97).Text = "(" & MotionState(3).ToString("###0") & "回)"

                        Label7(66).Text = "飛行運動"
                        Label7(67).Text = E1max.ToString("##0.000")
                        Label7(68).Text = E1min.ToString("##0.000")
                        Label7(69).Text = Ave1(3).ToString("##0.000")
                        Label7(70).Text = Sigma1(3).ToString("##0.000")
                        ' Same spread guard on the sFE subset.
                        If Sigma1(3) > 0.001 Then
                            '尖度
                            sKai = 0
                            For ip = 1 To FNs
                                sKai = sKai + ((sFE(ip) - Ave1(3)) / Sigma1(3)) ^ 4
                            Next ip
                            ap = sKai * FNs * (FNs + 1) / ((FNs - 1) * (FNs - 2) * (FNs - 3)) - 3 * (FNs - 1) ^ 2 / ((FNs - 2) * (FNs - 3))
                            '歪度
                            sKai = 0
                            For ip = 1 To FNs
                                sKai = sKai + ((sFE(ip) - Ave1(3)) / Sigma1(3)) ^ 3
                            Next ip
                            s3 = sKai * FNs / ((FNs - 1) * (FNs - 2))
                            Label7(71).Text = ap.ToString("##0.000")
                            Label7(72).Text = s3.ToString("##0.000")
                        Else
                            Label7(71).Text = "  ---   "
                            Label7(72).Text = "  ---   "
                            Label20(2).Text = "(分析対象・・・飛行運動)"

                            For ip = 13 To 18
                                Label10(ip).Text = "  ---   "
                            Next ip

                            Label10(19).Text = "  -----   "
                            For ip = 79 To 83
                                Label7(ip).Text = "  -----   "
                            Next ip
                            Label7(80).Text = strProb & " %"
                            If OptANL = 2 Or OptANL = 3 Then
                                For ip = 8 To 21
                                    Label10(ip).Enabled = False
                                Next
                            End If

                            ' The histogram is drawn and the method returns before testing.
                            hBitmap3 = CreateBitmap(Pic3.ClientRectangle.Width, Pic3.ClientRectangle.Height, hBitmap3)
                            エネルギーヒストグラム(hBitmap3, Pic3, TableNO, 0)
                            FlagBitmapReady = True
                            Pic3.Refresh()
                            Pic3.Select()
                            Exit Sub
                        End If
                        '飛行運動
                        Label20(2).Text = "(分析対象・・・飛行運動)"

                        '正常分布検定
                        Me.Cursor = Cursors.WaitCursor

                        ' Same test calls on the sFE subset with FNs as the count.
                        Call 正規分布検定(sFE, FNs, lsngProb_Renamed, Ave1(3), Sigma1(3))
                        '対数正規分布検定
                        Call 対数正規分布検定(sFE, FNs, sngProb, Ave2(3), Sigma2(3))
                        Me.Cursor = Cursors.Default
                    End If

                    ' Test display for tab 3 in Label10(13) to Label10(18), with a tie counted as
                    ' NG.
                    If lsngProb_Renamed >= sngDV Then
                        Label10(15).Text = "NG"
                        Label10(13).Text = lsngProb_Renamed.ToString("##0.000") & " > " & sngDV.ToString("##0.000")
                        Label10(14).Text = Math.Exp(-lsngProb_Renamed / 2).ToString("##0.000") & " < " & pV_Renamed.ToString("0.###")
                    Else
                        Label10(15).Text = "OK"
                        Label10(13).Text = lsngProb_Renamed.ToString("##0.000") & " < " & sngDV.ToString("##0.000")
                        Label10(14).Text = Math.Exp(-lsngProb_Renamed / 2).ToString("##0.000") & " > " & pV_Renamed.ToString("0.###")
                    End If

                    If sngProb >= sngDV Then
                        Label10(18).Text = "NG"
                        Label10(16).Text = sngProb.ToString("##0.000") & " > " & sngDV.ToString("##0.000")
                        Label10(17).Text = Math.Exp(-sngProb / 2).ToString("##0.000") & " < " & pV_Renamed.ToString("0.###")
                    Else
                        Label10(18).Text = "OK"
                        Label10(16).Text = sngProb.ToString("##0.000") & " < " & sngDV.ToString("##0.000")
                        Label10(17).Text = Math.Exp(-sngProb / 2).ToString("##0.000") & " > " & pV_Renamed.ToString("0.###")
                    End If
                    '理論分布決定
                    'NGどちらも不採用 = 11 or 12  正規分布採用 = 1 / 対数正規分布採用 = 2
                    If (lsngProb_Renamed >= sngDV) And (sngProb >= sngDV) Then  'どちらとも現象ではない ＝ NG
                        ' Both fail: the smaller statistic still selects no = 11 or 12, with
                        ' normal winning ties.
                        Label10(19).Text = "どちらの分布にも該当しない"

                        'もし、どちらもだめでも一応採用
                        If sngProb >= lsngProb_Renamed Then
                            no = 11  '正規分布判定
                        Else
                            no = 12  '対数正規分布判定
                        End If
                    ElseIf lsngProb_Renamed >= sngDV And sngProb < sngDV Then  '対数正規分布採用
                        Label10(19).Text = "対数正規分布の可能性がある"
                        no = 2
                    ElseIf lsngProb_Renamed < sngDV And sngProb >= sngDV Then  '正規分布採用
                        Label10(19).Text = "正規分布の可能性がある"
                        no = 1
                    ElseIf lsngProb_Renamed < sngDV And sngProb < sngDV Then  'どちらも可能性あり(OR)
                        ' Both pass: the smaller statistic is recommended and a tie gives normal.
                        If sngProb < lsngProb_Renamed Then
                            Label10(19).Text = "どちらとも可能性あり(対数正規分布推奨)"
                            no = 2
                        Else
                            Label10(19).Text = "どちらとも可能性あり(正規分布推奨)"
                            no = 1
                        End If
                    End If

                    '検定指定がある場合判定結果は無視する
                    If OptANL = 1 Then
                        ' Opt7(3, TableNO) is tab 3's own selector.
                        If Opt7(3, TableNO) = 0 Then '自動判定
                            If no = 11 Then '正規分布採用(どちらもNG)
                                FlagNormDist(3) = True
                                sngProbX = Ave1(3) + ProbX * Sigma1(3)
                                ' Tab 3 labels use (KJ): Ave1 10, Sigma1 2 and ProbX 1.5 give
                                ' 13.000(KJ)  (X~+ 1.500σ).
                                Label7(81).Text = sngProbX.ToString("##0.000") & "(KJ)  (X~+ " & ProbX.ToString("##0.000") & "σ)"
                                Label7(79).Text = "正規分布"
                                With Label7(83)
                                    .Text = "適合分布なしのため、" & strVal & "値がより判定値に近い分布を採用"
                                    .Top = 186
                                    .Height = 25
                                End With
                            ElseIf no = 12 Then '対数正規分布採用(どちらもNG)
                                FlagLogDist(3) = True
                                ' Log-space quantile exponentiated back, the same as the other
                                ' tabs.
                                sngProbX = Ave2(3) + ProbX * Sigma2(3)
                                sngProbX = Math.Exp(sngProbX)
                                '理論分布の中央値からどれくらいのσかを求める
                                lngSet = (sngProbX - Ave1(3)) / Sigma1(3)
                                ' Sign character, space and magnitude as on tab 2, so lngSet 0
                                ' prints '+ 0.000'.
                                Label7(81).Text = sngProbX.ToString("##0.000") & "(KJ)  (X~" & Chr(45 - 2 * Math.Sign(Math.Sign(lngSet) + 1)) & " " & Math.Abs(lngSet).ToString("##0.000") & "σ)"
                                Label7(79).Text = "対数正規分布"
                                With Label7(83)
                                    .Text = "適合分布なしのため、" & strVal & "値がより判定値に近い分布を採用"
                                    .Top = 186
                                    .Height = 25
                                End With
                            ElseIf no = 2 Then '対数正規分布採用
                                FlagLogDist(3) = True
                                sngProbX = Ave2(3) + ProbX * Sigma2(3)
                                sngProbX = Math.Exp(sngProbX)
                                '理論分布の中央値からどれくらいのσかを求める
                                lngSet = (sngProbX - Ave1(3)) / Sigma1(3)
                                Label7(81).Text = sngProbX.ToString("##0.000") & "(KJ)  (X~" & Chr(45 - 2 * Math.Sign(Math.Sign(lngSet) + 1)) & " " & Math.Abs(lngSet).ToString("##0.000") & "σ)"
                                Label7(79).Text = "対数正規分布"
                                With Label7(83)
                                    .Text = "検定結果に基づく理論分布"
                                    .Top = 192
                                    .Height = 12
                                End With
                            ElseIf no = 1 Then '正規分布採用
                                FlagNormDist(3) = True
                                sngProbX = Ave1(3) + ProbX * Sigma1(3)
                                Label7(81).Text = sngProbX.ToString("##0.000") & "(KJ)  (X~+ " & ProbX.ToString("##0.000") & "σ)"
                                Label7(79).Text = "正規分布"
                                With Label7(83)
                                    .Text = "検定結果に基づく理論分布"
                                    .Top = 192
                                    .Height = 12
                                End With
                            End If
                        ElseIf Opt7(3, TableNO) = 1 Then '正規分布
                            ' Opt7 value 1 forces normal for tab 3.
                            FlagNormDist(3) = True
                            sngProbX = Ave1(3) + ProbX * Sigma1(3)
                            Label7(81).Text = sngProbX.ToString("##0.000") & "(KJ)  (X~+ " & ProbX.ToString("##0.000") & "σ)"
                            Label7(79).Text = "正規分布"
                            With Label7(83)
                                .Text = "指定分布"
                                .Top = 192
                                .Height = 12
                            End With
                        ElseIf Opt7(3, TableNO) = 2 Then '対数正規分布
                            ' Opt7 value 2 forces log-normal for tab 3.
                            FlagLogDist(3) = True
                            sngProbX = Ave2(3) + ProbX * Sigma2(3)
                            sngProbX = Math.Exp(sngProbX)
                            '理論分布の中央値からどれくらいのσかを求める
                            lngSet = (sngProbX - Ave1(3)) / Sigma1(3)
                            Label7(81).Text = sngProbX.ToString("##0.000") & "(KJ)  (X~" & Chr(45 - 2 * Math.Sign(Math.Sign(lngSet) + 1)) & " " & Math.Abs(lngSet).ToString("##0.000") & "σ)"
                            Label7(79).Text = "対数正規分布"

                            With Label7(83)
                                .Text = "指定分布"
                                .Top = 192
                                .Height = 12
                            End With
                        End If
                    ElseIf OptANL = 2 Then '必ず正規分布
                        ' OptANL 2 forces normal without consulting Opt7.
                        FlagNormDist(3) = True
                        Label7(79).Text = "正規分布"
                        With Label7(83)
                            .Text = "指定分布"
                            .Top = 192
                            .Height = 12
                        End With
                        sngProbX = Ave1(3) + ProbX * Sigma1(3)

                        ' This label has three spaces before the parenthesis where the other tab 3
                        ' labels have two, so the forced-normal text is one character wider.
                        Label7(81).Text = sngProbX.ToString("##0.000") & "(KJ)   (X~+ " & ProbX.ToString("##0.000") & "σ)"
                    Else    '必ず対数正規分布
                        ' Any OptANL other than 1 or 2 forces log-normal.
                        FlagLogDist(3) = True
                        Label7(79).Text = "対数正規分布"
                        With Label7(83)
                            .Text = "指定分布"
                            .Top = 192
                            .Height = 12
                        End With
                        sngProbX = Ave2(3) + ProbX * Sigma2(3)
                        sngProbX = Math.Exp(sngProbX)
                        '理論分布の中央値からどれくらいのσかを求める
                        lngSet = (sngProbX - Ave1(3)) / Sigma1(3)

                        Label7(81).Text = sngProbX.ToString("##0.000") & "(KJ)  (X~" & Chr(45 - 2 * Math.Sign(Math.Sign(lngSet) + 1)) & " " & Math.Abs(lngSet).ToString("##0.000") & "σ)"
                    End If

                    ' The histogram is redrawn after this tab's flags and statistics are set.
                    hBitmap3 = CreateBitmap(Pic3.ClientRectangle.Width, Pic3.ClientRectangle.Height, hBitmap3)
                    エネルギーヒストグラム(hBitmap3, Pic3, TableNO, 0)
                    FlagBitmapReady = True
                    Pic3.Refresh()


                    '信頼度表示

                    If Opt89 Then
                        ' The rank is computed on the same array the statistics used.
                        Call 昇順データ順位を求める(sE, DataNum, sngProbX, kNUM)
                        lNum1 = DataNum
                    Else
                        Call 昇順データ順位を求める(sFE, FNs, sngProbX, kNUM)
                        lNum1 = FNs
                    End If
                    ' Same ε format as the other tabs.
                    Label7(82).Text = "ε=" & (kNUM * 100 / lNum1).ToString("##0.0") & "(%) (" & kNUM & "/" & lNum1 & ")"
                End If

                ' Pic3 gets focus on every visit to tab 3 that reaches this point.
                Pic3.Select()
            Case 4
                ' Tab 4 has no statistics table: after the same 20-value check on DataNum or FNs
                ' it draws into Pic5 and Pic6 through one call to 関係図.
                Call TabControlArrange(4)
                frmMain.StatusStrip1.Items.Item(2).Text = "( X , Y )=(    ,    )"
                currTab(TableNO) = 4

                ' FlagTabReDraw(4) is set before the count check, so a too-small sample shows the
                ' warning only on the first visit.
                If FlagTabReDraw(4) = False Then

                    'グラフ描画そのものの初期化処理
                    FlagTabReDraw(4) = True

                    ' Opt89 chooses which count must reach 20, matching the data set the other
                    ' tabs analyse.
                    If Opt89 Then
                        If DataNum < 20 Then
                            MessageBox.Show("データ数が少ないので解析できません｡" & vbCrLf & "分析データは20以上必要です。", "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            ' Pic5 gets focus before returning because Exit Sub skips the
                            ' Pic5.Select at the end of this case.
                            Pic5.Select()
                            Exit Sub
                        End If
                    Else
                        If FNs < 20 Then
                            MessageBox.Show("データ数が少ないので解析できません｡" & vbCrLf & "分析データは20以上必要です。", "EvlatiaNet", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Pic5.Select()
                            Exit Sub
                        End If
                    End If

                    ' Both bitmaps are created before 関係図 is called, which receives each handle
                    ' together with its picture box.
                    hBitmap5 = CreateBitmap(Pic5.ClientRectangle.Width, Pic5.ClientRectangle.Height, hBitmap5)
                    hBitmap6 = CreateBitmap(Pic6.ClientRectangle.Width, Pic6.ClientRectangle.Height, hBitmap6)
                    関係図(hBitmap5, Pic5, hBitmap6, Pic6)
                    ' FlagBitmapReady is set after drawing and before either box is refreshed.
                    FlagBitmapReady = True
                    ' Both boxes are refreshed, following the same draw-then-refresh order as the
                    ' other tabs.
                    Pic5.Refresh()  'ビットマップ描画
                    Pic6.Refresh()  'ビットマップ描画
                End If
                ' Pic5 gets focus on every visit to tab 4 that reaches this point.
                Pic5.Select()
        End Select
        ' Restores the default cursor on every path that reaches the end; each early Exit Sub
        ' returns before the wait cursor is set, so those paths need no reset.
        Me.Cursor = Cursors.Default
    End Sub
#End Region
End Class
