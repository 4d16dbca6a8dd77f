''' <summary>地形条件 (slopeshape): the slope profile and parameter sets, OK, the terrain CSV.</summary>
<TestFixture>
Public Class TerrainTests

    ''' <summary>
    ''' Heights from 30 down to 0. Since mDraw.y is measured down from the top, the stored y is 30
    ''' minus each value.
    ''' </summary>
    Friend Shared ReadOnly Xs() As String = {"0", "20", "40", "60", "80"}
    Friend Shared ReadOnly Ys() As String = {"30", "20", "10", "5", "0"}

    ''' <summary>A new project, 地形条件 opened from the main window, a 5-point slope and one parameter set typed in.</summary>
    Friend Shared Function TypeSlope(ByVal xs() As String, ByVal ys() As String) As slopeshape
        Project.NewProject()
        Evlatia.My.MyProject.Forms.frmMain.地形条件.PerformClick()
        Dim s As slopeshape = Evlatia.My.MyProject.Forms.slopeshape
        For i As Integer = 0 To 4
            s.FGrid.Item(0, i).Value = xs(i)
            s.FGrid.Item(1, i).Value = ys(i)
            ' Column 2 takes one value per segment, so only the first four rows get "0.3".
            If i < 4 Then s.FGrid.Item(2, i).Value = "0.3"
        Next
        ' Row 0 of FGrid1 gets all nine columns, with the set's name "岩盤" in column 0.
        Dim values() As String = {"岩盤", "0.35", "0.05", "0.3", "0.05", "0.8", "0.05", "5", "0.5"}
        For c As Integer = 0 To 8
            s.FGrid1.Item(c, 0).Value = values(c)
        Next
        For i As Integer = 1 To 4          ' each segment takes set 1, as picked from its list
            ' ListSelectedIndex is indexed by segment from 1, and 0 selects the first parameter
            ' set.
            s.ListSelectedIndex(i) = 0
            s.FGrid.Item(3, i - 1).Value = "岩盤"
        Next
        Return s
    End Function

    <Test>
    Public Sub OkStoresTheTypedSlope()
        Dim s As slopeshape = TypeSlope(Xs, Ys)
        Using New Dialogs(DialogResult.Yes)
            s.btnOK.PerformClick()
        End Using
        Assert.That(mSimulation.flg(1) And mSimulation.flg(2), [Is].True)
        Assert.That(mDraw.NP, [Is].EqualTo(5))
        For i As Integer = 1 To 5
            Assert.That(mDraw.x(i), [Is].EqualTo(CSng(Xs(i - 1))))
            ' Ys(0) = 30 gives y(1) = 0, and Ys(4) = 0 gives y(5) = 30.
            Assert.That(mDraw.y(i), [Is].EqualTo(30 - CSng(Ys(i - 1))), "y is measured down from the top")
        Next
        ' Segment 1 drops 10 over 20, so atan(0.5) ≈ 0.4636 rad. Segment 3 drops 5 over 20, so
        ' atan(0.25) ≈ 0.2450 rad.
        Assert.That(mDraw.Koubai(1), [Is].EqualTo(CSng(Math.Atan(10 / 20))).Within(0.000001))
        Assert.That(mDraw.Koubai(3), [Is].EqualTo(CSng(Math.Atan(5 / 20))).Within(0.000001))
        Assert.That(Evlatia.My.MyProject.Forms.frmMain.Pic2G.Visible, [Is].True)
    End Sub

    <Test>
    Public Sub PastedRowsFillTheShapeGridFromTheCurrentCell()
        Dim s As slopeshape = TypeSlope(Xs, Ys)
        ' Three rows: "0 40 0.3", "20 30" with an empty third field, and "40 18", pasted from cell
        ' (0,0).
        Clipboard.SetText("0" & vbTab & "40" & vbTab & "0.3" & vbLf & "20" & vbTab & "30" & vbTab & vbLf & "40" & vbTab & "18")
        s.FGrid.CurrentCell = s.FGrid.Item(0, 0)
        s.mnuPaste.PerformClick()
        ' The empty field overwrites row 1's "0.3" with "". Row 3, beyond the pasted rows, reads
        ' "" rather than the 60 typed before.
        Assert.That({s.FGrid.Item(1, 0).Value, s.FGrid.Item(2, 1).Value, s.FGrid.Item(0, 2).Value, s.FGrid.Item(1, 2).Value, s.FGrid.Item(0, 3).Value}, [Is].EqualTo({"40", "", "40", "18", ""}))
    End Sub

    <Test>
    Public Sub ProfileThatGoesBackwardsIsRefused()
        ' x goes 20 then 15, so the profile turns back.
        Dim s As slopeshape = TypeSlope({"0", "20", "15", "60", "80"}, Ys)
        Using boxes As New Dialogs()
            s.btnOK.PerformClick()
            Assert.That(boxes.Texts, Has.Count.EqualTo(1))
        End Using
        Assert.That(mSimulation.flg(1), [Is].False)
        ' After the refusal, nothing is stored and 地形条件 stays open for correction.
        Assert.That(s.Visible, [Is].True)
        s.FGrid.Item(2, 0).Value = "0.3"
        s.FGrid.Item(1, 1).Value = ""           ' a point with X but no Y
        ' x is in order again (0, 20, 40, 60, 80), leaving row 1 without a Y.
        s.FGrid.Item(0, 2).Value = "40"
        Using boxes As New Dialogs()
            s.btnOK.PerformClick()
            Assert.That(boxes.Texts, Has.Count.EqualTo(1))
        End Using
        Assert.That(mSimulation.flg(1), [Is].False)
    End Sub

    <Test>
    Public Sub TerrainCsvReadsBackIntoTheSameGrids()
        Dim s As slopeshape = TypeSlope(Xs, Ys)
        mInitial.m_SlopeShapeFolderPath = IO.Path.GetTempPath()
        ' A unique name under the temporary folder, so no earlier CSV is read back.
        mInitial.m_SlopeShapeFileName = "evlatia-" & Guid.NewGuid().ToString("N") & ".csv"
        Using New Dialogs(DialogResult.Yes)
            s.形状データ保存.PerformClick()
        End Using
        Dim before = Cells(s)
        Using New Dialogs(DialogResult.Yes)
            s.btnDataDelete.PerformClick()
            ' Both grids are emptied, so the comparison after reading can only pass if the CSV
            ' restores them.
            s.btnDeletePara.PerformClick()
        End Using
        Assert.That(Cells(s), [Is].Not.EqualTo(before))
        Using New Dialogs(DialogResult.Yes, {"読込ファイルの選択"})
            s.形状データ読込.PerformClick()
        End Using
        Assert.That(Cells(s), [Is].EqualTo(before))
        ' Reading the CSV also restores segment 1's pick of the first parameter set.
        Assert.That(s.ListSelectedIndex(1), [Is].EqualTo(0))
    End Sub

    ''' <summary>
    ''' Rows 0–9 and columns 0–3 of both grids give 80 strings, compared in order. FGrid1's columns
    ''' from 4 on are not included.
    ''' </summary>
    Private Shared Function Cells(ByVal s As slopeshape) As List(Of String)
        Dim all As New List(Of String)
        For Each g As DataGridView In {s.FGrid, s.FGrid1}
            For r As Integer = 0 To 9
                For c As Integer = 0 To 3
                    all.Add("" & CStr(g.Item(c, r).Value))   ' an empty cell reads back as ""
                Next
            Next
        Next
        Return all
    End Function
End Class
