''' <summary>The run (開始 → mSimulation.Simulate), 中止, and saved random patterns.</summary>
<TestFixture>
Public Class SimulationTests

    Private Shared Function Main() As frmMain
        Return Evlatia.My.MyProject.Forms.frmMain
    End Function

    ''' <summary>Presses 開始 with the given trial count, answering its confirmation.</summary>
    Private Shared Function Run(ByVal count As String) As Dialogs
        ' The Dialogs scope is opened before the click, so boxes raised by 開始 are captured. It is
        ' disposed once the click returns, and callers read Texts afterwards.
        Dim boxes As New Dialogs()
        Main().Text1.Text = count
        ' The tests read results straight after this returns, so they rely on the run having ended
        ' by then.
        Main().開始.PerformClick()
        boxes.Dispose()
        Return boxes
    End Function

    <Test>
    Public Sub EveryRockStartsAtTheReleasePointAndEndsStoppedOrPastTheSlope()
        Using New Dialogs()
            Project.Open()
        End Using
        Run("20")
        Assert.That(mSimulation.Flag0, [Is].True)
        Assert.That(mSimulation.Ns, [Is].EqualTo(20))
        ' Taken before the checks and compared again at the end, to show the run left the last
        ' slope point unchanged.
        Dim lastX As Single = mDraw.x(mDraw.NP)
        For n As Integer = 1 To 20
            Dim k As Integer = mSimulation.IndexNum(n)
            ' IndexNum(n) is the index of rock n's last step, and 0 would mean the rock was never
            ' run.
            Assert.That(k, [Is].GreaterThan(0), "rock " & n)
            Assert.That(mSimulation.XXa(n, 0), [Is].EqualTo(mSimulation.XXa(1, 0)), "rock " & n)
            Assert.That(mSimulation.YYa(n, 0), [Is].EqualTo(mSimulation.YYa(1, 0)), "rock " & n)
            Dim stopped As Boolean = mSimulation.Flya(n, k + 1) = -1
            ' A rock passes if Flya at the step after its last is -1, or if its final x is within
            ' mDraw.r of the last slope point.
            Assert.That(stopped Or mSimulation.XXa(n, k) >= lastX - mDraw.r, [Is].True, "rock " & n & " ends at " & mSimulation.XXa(n, k))
        Next
        Assert.That(Math.Abs(mSimulation.XXa(1, 0) - CSng(mDraw.Xst)), [Is].LessThanOrEqualTo(CSng(mDraw.r)))
        Assert.That(mDraw.x(mDraw.NP), [Is].EqualTo(lastX), "a run leaves the slope as it was")
    End Sub

    <Test>
    Public Sub RocksReleasedAboveTheSlopeRollWithTheAccelerationOfASolidSphere()
        Using New Dialogs()
            Project.Open()
        End Using
        Run("20")
        ' A rolling step inside a segment: v = a/c + (v0 - a/c)·e^(-c·PT), a = g·sinθ/1.4, c = cl.
        Dim checkedSteps As Integer
        For n As Integer = 1 To 20
            For k As Integer = 1 To mSimulation.IndexNum(n) - 1
                ' The cell is the last slope index whose x is at least 1 behind the previous
                ' position; LastOrDefault gives 0 when none is. With x = 0, 20, 40, 60, 80 and a
                ' previous position of 25, x ≤ 24 holds for 1 and 2, so cell 2 (20 to 40).
                Dim cell As Integer = Enumerable.Range(1, mDraw.NP - 1).LastOrDefault(Function(c) mDraw.x(c) <= mSimulation.XXa(n, k - 1) - 1)
                ' Three consecutive steps with Flya 2, and a next position at least 1 short of the
                ' cell's end, keep the step on one segment, where the closed form holds. cell > 0
                ' skips positions within 1 of x(1).
                If {k - 1, k, k + 1}.All(Function(s) mSimulation.Flya(n, s) = 2) AndAlso cell > 0 AndAlso mSimulation.XXa(n, k + 1) < mDraw.x(cell + 1) - 1 Then
                    Dim a As Double = 9.8 * Math.Sin(mDraw.Koubai(cell)) / 1.4, c As Double = mDraw.cl(cell)
                    Assert.That(mSimulation.Va(n, k), [Is].EqualTo(a / c + (mSimulation.Va(n, k - 1) - a / c) * Math.Exp(-c * mDraw.PT)).Within(0.002), "rock " & n & ", step " & k)
                    checkedSteps += 1
                End If
            Next
        Next
        ' Guards against a vacuous pass in which no step met the conditions.
        Assert.That(checkedSteps, [Is].GreaterThan(0))
    End Sub

    <Test>
    Public Sub RocksFlyingOffAWallStayAboveTheBenchBelowIt()
        Using New Dialogs()
            ' Slope 0,40 → 20,30, a 10 m wall, a bench to 30,19, a 10 m wall, then 80,0; five segments, all of set 1.
            Project.Open(Project.Line(16, "20"), Project.Line(17, "30"), Project.Line(18, "30"), Project.Line(19, "80"),
                         Project.Line(66, "20"), Project.Line(67, "19"), Project.Line(68, "9"), Project.Line(69, "0"), Project.Line(217, "1"))
        End Using
        Run("20")
        ' Linear interpolation between slope points 3 and 4: halfway along, it gives the mean of
        ' y(3) and y(4). mDraw.y grows downwards, as TerrainTests checks, so a larger YYa lies
        ' under the bench.
        Dim benchTop As Func(Of Single, Single) = Function(x) mDraw.y(3) + (mDraw.y(4) - mDraw.y(3)) * (x - mDraw.x(3)) / (mDraw.x(4) - mDraw.x(3))
        Dim below As Integer
        For n As Integer = 1 To 20
            For k As Integer = 0 To mSimulation.IndexNum(n)
                ' Only points more than mDraw.r inside both walls are checked, so points next to a
                ' wall face are not counted.
                If mSimulation.XXa(n, k) > mDraw.x(3) + mDraw.r And mSimulation.XXa(n, k) < mDraw.x(4) - mDraw.r And mSimulation.YYa(n, k) > benchTop(mSimulation.XXa(n, k)) Then below += 1
            Next
        Next
        Assert.That(below, [Is].EqualTo(0), "trajectory points under the bench")
    End Sub

    <Test>
    Public Sub StartDampingFollowsTheSlopeOfTheReleaseCell()
        Using New Dialogs()
            ' Opt12: damping from friction 0.3, AA1 0.5 and BB2 0.2 on every segment.
            Project.Open(Project.Line(114, "True"), Project.Line(115, "0.3"), Project.Line(262, "0.5"), Project.Line(263, "0.2"))
        End Using
        Run("20")
        ' Released over the first segment, whose slope is 10 m in 20 m.
        For n As Integer = 1 To 20
            ' Expected 0.5·√(1 − 0.6) + 0.2 = 0.5·0.6325 + 0.2 ≈ 0.5162 for every rock at step 0.
            Assert.That(mSimulation.Cka(n, 0), [Is].EqualTo(0.5 * Math.Sqrt(1 - 0.3 / 0.5) + 0.2).Within(0.0001), "rock " & n)
        Next
    End Sub

    <Test>
    Public Sub SavedPatternRepeatsItsTrajectories()
        Using New Dialogs()
            Project.Open()
        End Using
        Dim d As frmRNDpattern = Evlatia.My.MyProject.Forms.frmRNDpattern
        d.Show()
        d.Text1.Text = "P1"
        ' Registers the current random pattern under the name P1, so Combo1 can offer it.
        d.新規登録.PerformClick()
        d.btnOK.PerformClick()
        Main().Combo1.SelectedItem = "P1"
        Run("20")
        ' Clone copies the Single values, so the next run's results cannot alter first and firstY.
        Dim first = CType(mSimulation.XXa.Clone(), Single(,)), firstY = CType(mSimulation.YYa.Clone(), Single(,))
        ' P1 is selected again before each run, so both runs use the saved pattern whatever the
        ' first run left in Combo1.
        Main().Combo1.SelectedItem = "P1"
        Run("20")
        ' NUnit compares the 2-D arrays element by element, so every step of every rock must
        ' repeat exactly.
        Assert.That(mSimulation.XXa, [Is].EqualTo(first))
        Assert.That(mSimulation.YYa, [Is].EqualTo(firstY))
        Main().Combo1.SelectedItem = "新規パターン"
        Run("20")
        Assert.That(mSimulation.XXa, [Is].Not.EqualTo(first), "a new pattern gives other trajectories")
    End Sub

    <Test>
    Public Sub StopDuringARunEndsItAndClearsTheResults()
        Using New Dialogs()
            Project.Open()
        End Using
        ' The tick can only fire during Run if the run processes window messages; the test depends
        ' on that.
        Using pressStop As New Timer With {.Interval = 20}
            AddHandler pressStop.Tick, Sub()
                                           ' Once rock 1 of this run is done, Simulate is in its loop.
                                           If mSimulation.IndexNum.Length = 601 AndAlso mSimulation.IndexNum(1) > 0 Then Main().中止.PerformClick() : pressStop.Stop()
                                       End Sub
            pressStop.Start()
            Dim boxes As Dialogs = Run("600")
            Assert.That(boxes.Texts.Last(), [Does].Contain("中断"))
        End Using
        Assert.That(mSimulation.m_bAbort, [Is].True)
        Assert.That(mSimulation.Flag0, [Is].False)
        ' With 600 rocks and an early stop, the last rock's IndexNum stays 0.
        Assert.That(mSimulation.IndexNum(600), [Is].EqualTo(0), "the last rock was never run")
    End Sub

    <Test>
    Public Sub TrialCountOutsideItsRangeIsRefused()
        Using New Dialogs()
            Project.Open()
        End Using
        ' 10 is refused; the project's trial count of 80 must survive unchanged.
        Dim boxes As Dialogs = Run("10")
        Assert.That(boxes.Texts, [Is].EqualTo({"計算条件の値が適切ではありません。"}))
        Assert.That(mSimulation.Ns, [Is].EqualTo(80))
    End Sub
End Class
