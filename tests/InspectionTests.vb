Imports System.Reflection

''' <summary>照査点設定 (EHtable): placing inspection lines on the slope and changing one (frmSettingChange).</summary>
<TestFixture>
Public Class InspectionTests

    ''' <summary>
    ''' Opens the fixture project with the given line edits and clicks 照査点設定 inside a Dialogs scope
    ''' built with DialogResult.Yes. The tests then drive the EHtable default instance that this
    ''' returns.
    ''' </summary>
    Private Shared Function OpenLines(ParamArray ByVal changes() As KeyValuePair(Of Integer, String)) As EHtable
        Using New Dialogs(DialogResult.Yes)
            Project.Open(changes)
            Evlatia.My.MyProject.Forms.frmMain.照査点設定.PerformClick()
        End Using
        Return Evlatia.My.MyProject.Forms.EHtable
    End Function

    ''' <summary>A right click on the trajectory picture at slope coordinate x, as the user does.</summary>
    Private Shared Sub RightClick(ByVal eh As EHtable, ByVal x As Single)
        ' Converts slope x to a pixel column from mDraw.XX1org, mDraw.SmallX and mDraw.scaxy, less
        ' mSimulation.HEHtable. CInt rounds to the nearest pixel, so the stored position can
        ' differ slightly from x.
        Dim px As Integer = CInt(mDraw.XX1org + (x - mDraw.SmallX) * mDraw.scaxy - mSimulation.HEHtable)
        ' Control.OnMouseDown is Protected, so it is reached by reflection with NonPublic and
        ' Instance. This raises pict1's MouseDown handlers for a single right-button press at (px,
        ' 40).
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(eh.pict1, {New MouseEventArgs(MouseButtons.Right, 1, px, 40, 0)})
        ' Closes the context menu strip the right click may have opened, so the menu item clicked
        ' next runs without the strip left showing.
        eh.ContextMenuStrip1.Close()
    End Sub

    <Test>
    Public Sub PlacedLinesAreStoredAndOrderedAlongTheSlope()
        Dim eh As EHtable = OpenLines()
        RightClick(eh, 65)
        eh.mnuAddLine.PerformClick()
        Assert.That(mDraw.FlagtestLine(2), [Is].True)
        Assert.That(mDraw.Xck(2), [Is].EqualTo(65).Within(0.5))
        RightClick(eh, 20)
        eh.mnuAddLine.PerformClick()
        Assert.That(mDraw.Xck(3), [Is].EqualTo(20).Within(0.5))
        Assert.That({mDraw.tLineNO(1), mDraw.tLineNO(2), mDraw.tLineNO(3)}, [Is].EqualTo({3, 1, 2}))
        Assert.That({mDraw.LineNO(1), mDraw.LineNO(2), mDraw.LineNO(3)}, [Is].EqualTo({2, 3, 1}))
        Assert.That(mDraw.tXck(1) < mDraw.tXck(2) And mDraw.tXck(2) < mDraw.tXck(3), [Is].True)
        Assert.That(Evlatia.My.MyProject.Forms.frmMain.照査点3分析.Enabled, [Is].True)
        RightClick(eh, 20)
        eh.mnuDeleteLine.PerformClick()
        Assert.That(mDraw.FlagtestLine(3), [Is].False)
        Assert.That({mDraw.tLineNO(1), mDraw.tLineNO(2)}, [Is].EqualTo({1, 2}))
    End Sub

    <Test>
    Public Sub SettingChangeMovesALineAndKeepsTheOrder()
        Dim eh As EHtable = OpenLines(Project.Line(446, "True"), Project.Line(447, "65"), Project.Line(448, "0"))
        RightClick(eh, mDraw.Xck(2))
        Dim typed As String = "30"                  ' below line 1 first, which would break the order; then 60
        Using boxes As New Dialogs(), answer As New Timer With {.Interval = 30}
            ' Each tick answers frmSettingChange once. It types the next value, picks Combo1 index
            ' 1 and queues OK. typed goes from 30 to 60 to Nothing, so after two answers the
            ' handler does nothing more.
            AddHandler answer.Tick, Sub()
                                        Dim d As frmSettingChange = Evlatia.My.MyProject.Forms.frmSettingChange
                                        If Not d.Visible OrElse typed Is Nothing Then Exit Sub
                                        d.txtPoint.Text = typed : d.Combo1.SelectedIndex = 1
                                        typed = If(typed = "30", "60", Nothing)
                                        ' BeginInvoke queues the OK click to run after this Tick
                                        ' handler returns, rather than nested inside it.
                                        d.BeginInvoke(New MethodInvoker(AddressOf d.btnOK.PerformClick))
                                    End Sub
            answer.Start()
            eh.mnuChangeLine.PerformClick()
            ' Exactly one box is expected: the refusal of 30. The accepted 60 raises none.
            Assert.That(boxes.Texts, Has.Count.EqualTo(1))
            Assert.That(boxes.Texts(0), [Does].StartWith("照査点位置が適切ではありません。"))
        End Using
        Assert.That(mDraw.Xck(2), [Is].EqualTo(60.0!))
        Assert.That(mDraw.FlagTH(2), [Is].EqualTo(1))
        Assert.That(mDraw.LineTH(2), [Is].EqualTo(0.0!))
        Assert.That({mDraw.tLineNO(1), mDraw.tLineNO(2)}, [Is].EqualTo({1, 2}))
        Assert.That({mDraw.tXck(1), mDraw.tXck(2)}, [Is].EqualTo({50.0!, 60.0!}))
    End Sub
End Class
