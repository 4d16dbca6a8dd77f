''' <summary>照査点分析 (table: statistics, CSV, normality choice), 分析結果一覧 (Result) and 斜面特性グラフ.</summary>
<TestFixture>
Public Class AnalysisTests

    ''' <summary>
    ''' Returns the default instance of the main window from My.Forms. VB creates it on first access
    ''' and hands back the same object until it is disposed, so every test clicks buttons on one
    ''' shared form.
    ''' </summary>
    Private Shared Function Main() As frmMain
        Return Evlatia.My.MyProject.Forms.frmMain
    End Function

    ''' <summary>Presses 照査点n分析 and shows the given tab of the table form.</summary>
    Private Shared Function ShowTable(ByVal n As Integer, ByVal tab As Integer) As table
        ' The array has two elements, so n must be 1 or 2; any other value throws
        ' IndexOutOfRangeException. DoEvents lets the messages that the click posts, including the
        ' table form's showing, run before the table instance is read.
        Call {Main().照査点1分析, Main().照査点2分析}(n - 1).PerformClick()
        Application.DoEvents()
        Dim t As table = Evlatia.My.MyProject.Forms.table
        ' The table form is read after the click, so it holds the line just analysed. The second
        ' DoEvents lets the tab change take effect before the caller reads the grid or Module4
        ' values.
        t.SSTab1.SelectedIndex = tab
        Application.DoEvents()
        Return t
    End Function

    ''' <summary>Draws point n's jump-height histogram on table t's picture, as the table form does.</summary>
    Private Shared Sub DrawHeightHistogram(ByVal t As table, ByVal n As Integer)
        ' The bitmap matches Pic1's size. The histogram tests read Module4.hist and Dist2 right
        ' after this call, so the drawing routine is what fills them.
        mDraw.跳躍量ヒストグラム(t.CreateBitmap(t.Pic1.Width, t.Pic1.Height, 0), t.Pic1, n)
    End Sub

    <Test>
    Public Sub TableCountsAndSpeedStatisticsAreThoseOfTheRocksCrossingTheLine()
        ' Tab 2 is the tab whose statistics the assertions read at index 2 of Ave1 and Sigma1.
        Using New Dialogs()
            Project.Open()
            ShowTable(1, 2)
        End Using
        ' Line 1 of the project is vertical at X = Xck(1): the first track segment over it.
        Dim x As Single = mDraw.Xck(1), speeds As New List(Of Double), states(3) As Integer
        ' For each rock, the loop finds the first track segment that runs from at or left of x to
        ' strictly right of it, and takes that segment's speed and state; Exit For stops a rock
        ' from being counted twice. A rock with no such segment adds nothing, so the expected
        ' count can be smaller than Ns.
        For n As Integer = 1 To mSimulation.Ns
            For k As Integer = 0 To mSimulation.IndexNum(n) - 1
                If mSimulation.XXa(n, k) <= x And mSimulation.XXa(n, k + 1) > x Then
                    speeds.Add(mSimulation.Va(n, k))
                    Dim f As Integer = mSimulation.Flya(n, k)
                    ' Slot 0 is never incremented, so comparing with MotionState also requires its
                    ' element 0 to be 0.
                    states(If(f = 1, 2, If(f = 2, 3, 1))) += 1   ' the table's rows: 飛行, すべり, 回転
                    Exit For
                End If
            Next
        Next
        Dim mean As Double = speeds.Average()
        ' Requiring at least 20 crossings keeps the checks from resting on only a few rocks.
        Assert.That(Module4.DataNum, [Is].EqualTo(speeds.Count).And.GreaterThanOrEqualTo(20))
        Assert.That(Module4.MotionState, [Is].EqualTo(states))
        Assert.That(Module4.V1max, [Is].EqualTo(speeds.Max()).Within(0.0001))
        Assert.That(Module4.Ave1(2), [Is].EqualTo(mean).Within(0.001))
        ' The expected σ divides by Count, not Count - 1, which gives the population deviation.
        ' For speeds 1, 2 and 3 the mean is 2 and the squared deviations sum to 2, so σ is √(2/3)
        ' ≈ 0.816, not 1.
        Assert.That(Module4.Sigma1(2), [Is].EqualTo(Math.Sqrt(speeds.Sum(Function(v) (v - mean) ^ 2) / speeds.Count)).Within(0.001))
    End Sub

    <Test>
    Public Sub SavedCsvHoldsTheHeaderAndTheGridRowOfEachCrossingRock()
        Dim t As table
        Using New Dialogs()
            Project.Open(Project.Line(9, "1.1"))   ' 初期設定 Vmin 1.1: some rocks stop short
            t = ShowTable(1, 0)
        End Using
        ' Rows whose first cell is "-" are rocks that did not reach the line; this check makes
        ' sure the CSV filter below really drops some rows.
        Assert.That(t.FGrid.Rows.Cast(Of DataGridViewRow)().Any(Function(row) CStr(row.Cells(0).Value) = "-"), "a rock stops before the line")
        Dim folder As String = Project.NewFolder()
        ' The save dialog takes the name the program puts in it, so these two fields decide where
        ' ファイル保存 writes.
        mInitial.m_DataFileFolderPath = folder
        mInitial.m_DataFileName = "line1.csv"
        Using New Dialogs()
            t.ファイル保存.PerformClick()
        End Using
        ' The Japanese headers compare equal only when the file is decoded with the encoding it
        ' was written in; Encoding.Default is the encoding the test expects.
        Dim lines() As String = IO.File.ReadAllLines(IO.Path.Combine(folder, "line1.csv"), System.Text.Encoding.Default)
        ' The third line is eight quoted column names plus an empty quoted field, so the header
        ' ends with an empty column.
        Assert.That(lines.Take(3), [Is].EqualTo({"""照査位置:X=" & mDraw.tXck(1) & "(m)""", """分析対象･･･全落石運動""",
            """NO"",""照査線との交差X'(m)"",""到達距離Lx(m)"",""跳躍高H(m)"",""跳躍量h(m)"",""線速度V(m/s)"",""エネルギーE(kJ)"",""通過角度β(度)"","""""}))
        ' Select's index i counts only the rows left after Where, so the numbers run 1, 2, 3 with
        ' no gaps where "-" rows were dropped. Each number is followed by grid cells 0 to 6, each
        ' in double quotes.
        Dim shown = t.FGrid.Rows.Cast(Of DataGridViewRow)().Where(Function(row) CStr(row.Cells(0).Value) <> "-").Select(
            Function(row, i) (i + 1) & "," & String.Join(",", Enumerable.Range(0, 7).Select(Function(c) """" & CStr(row.Cells(c).Value) & """")))
        Assert.That(lines.Skip(3), [Is].EqualTo(shown))
        ' The number of data lines must equal DataNum, which ties the CSV to the count the
        ' statistics use.
        Assert.That(lines.Length - 3, [Is].EqualTo(Module4.DataNum))
    End Sub

    <TestCase(False, "正規分布")>
    <TestCase(True, "対数正規分布")>
    Public Sub NormalityTestChoosesTheDistributionTheDataFollow(ByVal logNormal As Boolean, ByVal chosen As String)
        ' The statistics routine is called directly, without the table or settings form, so this
        ' module state is set here by hand.
        mSimulation.OptANL = 1 : mSimulation.Opt7(1, 1) = 0 : mSimulation.OptDA = True : Module4.sngDV = 5.991! : mSimulation.Opt89 = True
        Module4.DataNum = 100
        ' ReDim gives indices 0 to 100; the loop fills 1 to 100 and leaves sD(0) at 0.
        ReDim Module4.sD(100)
        For i As Integer = 1 To 100
            ' Normal quantiles (Tukey's approximation of the probit) at (i - 0.5) / 100.
            Dim p As Double = (i - 0.5) / 100, z As Double = 4.91 * (p ^ 0.14 - (1 - p) ^ 0.14)
            ' The lognormal case makes ln of the data normal with σ 0.6; the normal case centres
            ' the data on 5. For i = 1, p = 0.005 and z ≈ -2.57, which gives 2.43 in the normal
            ' case and about 0.21 in the lognormal case.
            Module4.sD(i) = If(logNormal, Math.Exp(0.6 * z), 5 + z)
        Next
        Module4.跳躍量データ統計処理(1, 1)
        ' The verdict is read from the same cell in both cases, so only the data decides it.
        Assert.That(Module4.MyDataB(8, 1, 1), [Is].EqualTo(chosen))
    End Sub

    <Test>
    Public Sub LognormalAnalysisHoldsForTheEnergyColumnSetToNormal()
        ' The energy data is expected to come out lognormal even though Opt7(3, 1) is set to 1.
        mSimulation.OptANL = 3 : mSimulation.Opt7(3, 1) = 1 : mSimulation.Opt89 = True
        Module4.DataNum = 20
        ReDim Module4.sE(20)
        For i As Integer = 1 To 20
            ' The values 1 to 20 are all positive, so every sample has a logarithm.
            Module4.sE(i) = i
        Next
        Module4.エネルギーデータ統計処理(1)
        Assert.That(Module4.MyDataB(8, 3, 1), [Is].EqualTo("対数正規分布"))
    End Sub

    <Test>
    Public Sub HistogramHoldsTheMaximumOnTheLastBinEdgeAndTwoBinsTakeTheLognormalCurve()
        Dim t As table
        Using New Dialogs()
            Project.Open()
            t = ShowTable(1, 1)
        End Using
        ' 20 heights 1..9 m, eleven of them 3 m, in 8 bins: 分割数設定 picks bins of 1 m from 1, so 9 m lies on the last edge.
        mSimulation.Opt89 = True : mSimulation.Opt67 = 0 : Module4.histDiv = 8 : mSimulation.OptANL = 3
        Module4.DataNum = 20
        ReDim Module4.sD(20)
        For i As Integer = 1 To 20
            ' Indices 1 to 9 give 1 to 9 m, indices 10 to 19 give ten more values of 3 m, and
            ' index 20 gives 9 m. The counts per bin are then 1, 1, 11, 1, 1, 1, 1 and 3, which is
            ' 5 % each, 55 % for bin 3 and 15 % for bin 8.
            Module4.sD(i) = If(i <= 9, i, If(i < 20, 3, 9))
        Next
        Module4.跳躍量データ統計処理(1, 1)   ' the lognormal fit
        DrawHeightHistogram(t, 1)
        ' hist is read from index 1; its element 0 is not part of the comparison.
        Assert.That(Module4.hist.Skip(1), [Is].EqualTo({5, 5, 55, 5, 5, 5, 5, 15}).Within(0.001))   ' percent; 8 and 9 m share bin 8
        ' Two bins after a histogram whose tallest bar was bin 3: the curve is sampled finely over bin 1.
        Module4.histDiv = 2
        ' 跳躍量データ統計処理 is not run again, so this drawing uses the lognormal fit made above and
        ' changes only the bin count.
        DrawHeightHistogram(t, 1)
        Assert.That(Module4.Dist2.Length, [Is].EqualTo(23))
    End Sub

    <Test>
    Public Sub HistogramOfAPointTakesThatPointsCurveChoiceWhileAnotherTableIsShown()
        Dim t As table
        Using New Dialogs()
            Project.Open()
            t = ShowTable(1, 1)
        End Using
        ' As the report draws point 2 while table 1 is shown: point 1 shows the normal curve, point 2 the lognormal.
        mSimulation.OptANL = 1 : mSimulation.Opt7(1, 2) = 0 : mSimulation.Opt3(1) = 1 : mSimulation.Opt3(2) = 2
        DrawHeightHistogram(t, 2)
        ' Index 1 of both flags is expected to follow Opt3(2), the setting of the point being
        ' drawn, not Opt3(1) of the table on screen.
        Assert.That({Module4.FlagNormDist(1), Module4.FlagLogDist(1)}, [Is].EqualTo({False, True}))
    End Sub

    <Test>
    Public Sub ResultListsForEachLineTheCountsMaxMeanAndSigmaOfTheTableForm()
        Dim shown As New List(Of String), counts As New List(Of Integer)
        Using New Dialogs()
            ' All six table views run inside one Dialogs scope so that every box they raise is
            ' answered. Each view's values are captured right after ShowTable, because the next
            ' view overwrites the same Module4 fields.
            Project.Open(Project.Line(446, "True"), Project.Line(447, "30"), Project.Line(448, "1"))
            For n As Integer = 1 To 2
                For tab As Integer = 1 To 3
                    ShowTable(n, tab)
                    ' Tabs 1, 2 and 3 take D1max, V1max and E1max. The "##0.000" format matches
                    ' the grid's text; for example, 12.3456 becomes "12.346".
                    Dim max As Single = {Module4.D1max, Module4.V1max, Module4.E1max}(tab - 1)
                    shown.AddRange({max, Module4.Ave1(tab), Module4.Sigma1(tab)}.Select(Function(v) v.ToString("##0.000")))
                Next
                ' MotionState is read after tab 3 of each line, and Skip(1) drops the unused slot
                ' 0.
                counts.AddRange(Module4.MotionState.Skip(1))  ' 飛行, すべり, 回転 as the table shows them
            Next
            Main().分析結果一覧.PerformClick()
            Application.DoEvents()
        End Using
        Dim r As Result = Evlatia.My.MyProject.Forms.Result, listedCounts As New List(Of Integer)
        ' The helper reads a private instance field of Result by reflection and casts it to
        ' Integer(). A field name that does not exist makes GetField return Nothing, and the call
        ' then throws.
        Dim em = Function(name As String) CType(GetType(Result).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(r), Integer())
        For n As Integer = 0 To 1
            listedCounts.AddRange({em("emFly")(n), em("emSlide")(n), em("emRotate")(n)})
        Next
        Assert.That(listedCounts, [Is].EqualTo(counts))
        Assert.That(counts(1), [Is].Not.EqualTo(counts(2)), "sliding and rolling differ on line 1")
        ' Result's grid: columns 3-5 are h, V, E; rows 0 (max), 7 (mean), 8 (σ) of each line's block of 15.
        Dim grid As DataGridView = Evlatia.My.MyProject.Forms.Result.FGrid, listed As New List(Of String)
        For n As Integer = 1 To 2
            For c As Integer = 3 To 5
                listed.AddRange({0, 7, 8}.Select(Function(row) CStr(grid.Item(c, 15 * (n - 1) + row).Value)))
            Next
        Next
        Assert.That(listed, [Is].EqualTo(shown))
        ' More than 10 distinct strings out of 18 keeps the comparison from passing on repeated
        ' values.
        Assert.That(shown.Distinct().Count(), [Is].GreaterThan(10), "two lines of different values")
    End Sub

    <Test>
    Public Sub SlopePropertyGraphComputesThePointsOfTheRun()
        Using New Dialogs()
            Project.Open()
            Main().分析結果一覧.PerformClick()
            Application.DoEvents()
        End Using
        Assert.That(mSimulation.FlagDrawQ, [Is].False, "a new run clears the slope properties")
        Using New Dialogs()
            Evlatia.My.MyProject.Forms.Result.斜面特性グラフ.PerformClick()
        End Using
        Assert.That(mSimulation.FlagDrawQ, [Is].True)
        Assert.That(Module4.PNum, [Is].GreaterThan(0))
        For i As Integer = 0 To Module4.PNum - 1
            ' Each point's energy must be half of RockM times the square of its speed; for RockM 2
            ' and QV 3 that is 9.
            Assert.That(Module4.QE(i), [Is].EqualTo(0.5 * mDraw.RockM * Module4.QV(i) ^ 2).Within(0.001), "point " & i)
            ' Heights may be zero but no higher than ten times QHV.
            Assert.That(Module4.QH(i), [Is].GreaterThanOrEqualTo(0).And.LessThanOrEqualTo(Module4.QHV * 10), "point " & i)
            Assert.That(Module4.QD(i), [Is].GreaterThan(0), "point " & i)
        Next
        ' The three values are checked only for being greater than zero.
        Assert.That({Module4.QDV, Module4.QVV, Module4.QEV}, [Is].All.GreaterThan(0))
    End Sub
End Class
