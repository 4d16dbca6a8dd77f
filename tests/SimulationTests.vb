''' <summary>The run (開始 → mSimulation.Simulate), 中止, and saved random patterns.</summary>
<TestFixture>
Public Class SimulationTests

    Private Shared Function Main() As frmMain
        Return Evlatia.My.MyProject.Forms.frmMain
    End Function

    ''' <summary>Presses 開始 with the given trial count, answering its confirmation.</summary>
    Private Shared Function Run(ByVal count As String) As Dialogs
        Dim boxes As New Dialogs()
        Main().Text1.Text = count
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
        Dim lastX As Single = mDraw.x(mDraw.NP)
        For n As Integer = 1 To 20
            Dim k As Integer = mSimulation.IndexNum(n)
            Assert.That(k, [Is].GreaterThan(0), "rock " & n)
            Assert.That(mSimulation.XXa(n, 0), [Is].EqualTo(mSimulation.XXa(1, 0)), "rock " & n)
            Assert.That(mSimulation.YYa(n, 0), [Is].EqualTo(mSimulation.YYa(1, 0)), "rock " & n)
            Dim stopped As Boolean = mSimulation.Flya(n, k + 1) = -1
            Assert.That(stopped Or mSimulation.XXa(n, k) >= lastX - mDraw.r, [Is].True, "rock " & n & " ends at " & mSimulation.XXa(n, k))
        Next
        Assert.That(Math.Abs(mSimulation.XXa(1, 0) - CSng(mDraw.Xst)), [Is].LessThanOrEqualTo(CSng(mDraw.r)))
        Assert.That(mDraw.x(mDraw.NP), [Is].EqualTo(lastX), "a run leaves the slope as it was")
    End Sub

    <Test>
    Public Sub SavedPatternRepeatsItsTrajectories()
        Using New Dialogs()
            Project.Open()
        End Using
        Dim d As frmRNDpattern = Evlatia.My.MyProject.Forms.frmRNDpattern
        d.Show()
        d.Text1.Text = "P1"
        d.新規登録.PerformClick()
        d.btnOK.PerformClick()
        Main().Combo1.SelectedItem = "P1"
        Run("20")
        Dim first = CType(mSimulation.XXa.Clone(), Single(,)), firstY = CType(mSimulation.YYa.Clone(), Single(,))
        Main().Combo1.SelectedItem = "P1"
        Run("20")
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
        Assert.That(mSimulation.IndexNum(600), [Is].EqualTo(0), "the last rock was never run")
    End Sub

    <Test>
    Public Sub TrialCountOutsideItsRangeIsRefused()
        Using New Dialogs()
            Project.Open()
        End Using
        Dim boxes As Dialogs = Run("10")
        Assert.That(boxes.Texts, [Is].EqualTo({"計算条件の値が適切ではありません。"}))
        Assert.That(mSimulation.Ns, [Is].EqualTo(80))
    End Sub
End Class
