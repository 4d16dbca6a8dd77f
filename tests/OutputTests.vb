''' <summary>The report (印刷プレビュー → frmPreview, mPrint) and the trajectory DXF (軌跡図DXF保存).</summary>
<TestFixture>
Public Class OutputTests

    ''' <summary>
    ''' Printed counts PrintPage events of the latest preview, and PageBox holds the page box text
    ''' last read. Both are Shared, so the tests read them after PreviewLastPage returns.
    ''' </summary>
    Private Shared Printed As Integer, PageBox As String
    ''' <summary>A time step of 0.1 s keeps the run's 80 trajectories short.</summary>
    Private Shared ReadOnly Coarse As KeyValuePair(Of Integer, String) = Project.Line(376, "0.1")

    ''' <summary>
    ''' 印刷プレビュー from the main window, in a new window. Once its pages are made (its page box
    ''' shows "1/n"), 最後へ is pressed, the view is drawn and the window closed. Error boxes are answered.
    ''' </summary>
    Private Shared Function PreviewLastPage() As Bitmap
        ' PrinterSettings() describes the default printer, and IsValid is False when there is
        ' none. The assertion then stops the test here with its message, instead of somewhere
        ' inside the preview.
        Assert.That(New Printing.PrinterSettings().IsValid, [Is].True, "the preview needs a printer: CUPS and its PDF printer (README)")
        ' Assigning Nothing to a My.Forms instance disposes it, so the next read builds a fresh
        ' frmPreview. The PrintPage handler is therefore attached to a new form each call.
        Evlatia.My.MyProject.Forms.frmPreview = Nothing
        Dim p As frmPreview = Evlatia.My.MyProject.Forms.frmPreview, view As Bitmap = Nothing
        Printed = 0
        ' One PrintPage event is raised per page rendered, so Printed ends as the number of pages
        ' the preview drew.
        AddHandler p.PrintDocument1.PrintPage, Sub() Printed += 1
        Using boxes As New Dialogs(), look As New Timer With {.Interval = 50}
            ' Polls the page box every 50 ms. Until it reads "1/…", the pages are not yet made and
            ' the tick just returns.
            AddHandler look.Tick, Sub()
                                      PageBox = p.txtPageNum.Text
                                      If Not PageBox.StartsWith("1/") Then Return
                                      ' Stopping first means the clicks, capture and close below
                                      ' run only once.
                                      look.Stop()
                                      p.btn最後のページ.PerformClick()
                                      ' The bitmap matches the preview control's size.
                                      ' DrawToBitmap copies what the control shows after 最後へ, that
                                      ' is, the last page.
                                      view = New Bitmap(p.PrintPreviewControl1.Width, p.PrintPreviewControl1.Height)
                                      p.PrintPreviewControl1.DrawToBitmap(view, New Rectangle(Point.Empty, view.Size))
                                      p.btn閉じる.PerformClick()
                                  End Sub
            look.Start()
            Evlatia.My.MyProject.Forms.frmMain.mnuPreview.PerformClick()
            Assert.That(boxes.Texts, [Is].Empty, "no page fails to draw")
        End Using
        Return view
    End Function

    ''' <summary>Pixels of the view (every other one each way) that match.</summary>
    Private Shared Function Count(ByVal view As Bitmap, ByVal match As Func(Of Color, Boolean)) As Integer
        ' Step 2 in both directions samples a quarter of the pixels. For example, a 400×300 view
        ' gives 200×150 = 30,000 samples. Count is the function's implicit return variable,
        ' starting at 0.
        For x As Integer = 0 To view.Width - 1 Step 2
            For y As Integer = 0 To view.Height - 1 Step 2
                If match(view.GetPixel(x, y)) Then Count += 1
            Next
        Next
    End Function

    <Test>
    Public Sub PreviewMakesEveryPageOfTheReportUpToItsLastDrawing()
        Using New Dialogs()
            Project.Open(Coarse)
        End Using
        ' Ink: neither white paper, the grey around it, nor red.
        Dim ink As Integer = Count(PreviewLastPage(), Function(c) Math.Min(c.R, Math.Min(c.G, c.B)) < 200 AndAlso c.R < c.G + 60 AndAlso c.ToArgb() <> Color.Gray.ToArgb())
        ' The page box's total must equal the PrintPage count, so every page it claims was drawn
        ' once.
        Assert.That(PageBox, [Is].EqualTo("1/" & Printed))
        Assert.That(Printed, [Is].GreaterThan(5))
        Assert.That(ink, [Is].GreaterThan(1000), "the last page (the trajectory plot) is drawn")
    End Sub

    <Test>
    Public Sub PreviewOfANewProjectOpensAfterThePrintDialogWasCancelled()
        Project.NewProject()
        Dim f As frmMain = Evlatia.My.MyProject.Forms.frmMain
        ' The Cancel press answers the print dialog, and no other box may appear.
        Using boxes As New Dialogs(presses:={"Cancel"})
            f.mnuPrint.PerformClick()
            Do While f.TimerPrinter.Enabled     ' the print dialog runs from the timer's tick
                Application.DoEvents()
            Loop
            Assert.That(boxes.Texts, [Is].Empty)
        End Using
        ' PreviewLastPage also asserts that no box appears, so the preview must run cleanly after
        ' the cancelled print.
        PreviewLastPage()
        Assert.That(PageBox, [Is].EqualTo("1/" & Printed))
        Assert.That(Printed, [Is].GreaterThan(0))
    End Sub

    <Test>
    Public Sub TrialReportIsWatermarkedAndGrowsWithTheInspectionLines()
        Using New Dialogs()
            Project.Open(Coarse)
        End Using
        ' (255,0,0) counts as red; pink such as (255,150,150) does not, since its green is above
        ' 80.
        Dim red As Integer = Count(PreviewLastPage(), Function(c) c.R > 200 AndAlso c.G < 80 AndAlso c.B < 80)
        ' Saved before the next preview resets Printed to 0.
        Dim onePoint As Integer = Printed
        Assert.That(red, [Is].GreaterThan(300), "体験版 in red")
        Using New Dialogs()
            Project.Open(Coarse, Project.Line(446, "True"), Project.Line(447, "30"), Project.Line(448, "1"))
        End Using
        PreviewLastPage()
        Assert.That(Printed, [Is].GreaterThan(onePoint), "a second inspection line adds its pages")
    End Sub

    <Test>
    Public Sub TrajectoryDxfHoldsTheGroundAtScaleAndALayerPerRock()
        Using New Dialogs()
            Project.Open(Coarse)
        End Using
        ' A fresh, empty folder, so the t.dxf read below can only come from this export.
        Dim folder As String = Project.NewFolder()
        mInitial.m_DXFoutputFolderPath = folder
        mInitial.m_DXFoutputFileName = "t.dxf"
        ' Dropping the default instance makes the next read a new form. Its Shown event then fires
        ' on this show, with the handler below attached.
        Evlatia.My.MyProject.Forms.frmDXFoutput = Nothing
        Dim d As frmDXFoutput = Evlatia.My.MyProject.Forms.frmDXFoutput
        ' Once the dialog is shown: 1:500, all four elements, then DXF出力.
        AddHandler d.Shown, Sub()
                                d.Combo1.SelectedItem = "500"
                                For Each c In {d.Check1, d.Check2, d.Check3, d.Check4}
                                    c.Checked = True
                                Next
                                ' Queued with BeginInvoke, so DXF出力 runs after Shown returns, once
                                ' the dialog is up with the choices made.
                                d.BeginInvoke(New MethodInvoker(AddressOf d.btnDFFoutput.PerformClick))
                            End Sub
        Using boxes As New Dialogs()
            Evlatia.My.MyProject.Forms.frmMain.mnuTraceSave.PerformClick()
            ' Exactly one box is expected, and it must be the save notice.
            Assert.That(boxes.Texts, [Is].EqualTo({"保存しました!"}))
        End Using
        ' Group code / value pairs; each code 0 starts a new record.
        Dim lines() As String = IO.File.ReadAllLines(IO.Path.Combine(folder, "t.dxf")).Select(Function(l) l.Trim()).ToArray()
        Dim records As New List(Of Dictionary(Of String, String))
        ' A DXF file alternates a group-code line and a value line. Stepping by 2 from 0 visits
        ' the codes, and stopping at Length - 2 keeps k + 1 in range, so an odd trailing line is
        ' ignored.
        For k As Integer = 0 To lines.Length - 2 Step 2
            If lines(k) = "0" Then records.Add(New Dictionary(Of String, String))
            ' Each record maps group code to value, and a code repeated within one record keeps
            ' its last value. The file must begin with code 0, or Last() throws on the empty list.
            records.Last()(lines(k)) = lines(k + 1)
        Next
        ' Code 2 of each SECTION record is its name. Exactly these four sections, in this order,
        ' are required; a SECTION without code 2 throws here.
        Assert.That(records.Where(Function(r) r("0") = "SECTION").Select(Function(r) r("2")), [Is].EqualTo({"HEADER", "TABLES", "BLOCKS", "ENTITIES"}))
        Assert.That(records.Last()("0"), [Is].EqualTo("EOF"))
        ' The fixture's slope points in m, at 1:500 (200 drawing units a metre).
        Dim slope As Single(,) = {{0, 40}, {20, 30}, {40, 18}, {60, 8}, {80, 0}}
        ' Code 8 is the layer. For a LINE, codes 10/20 are the start x/y and 11/21 the end x/y.
        Dim ground = records.Where(Function(r) r("0") = "LINE" AndAlso r("8") = "D-BGD").ToList()
        Assert.That(ground, Has.Count.EqualTo(4))
        For i As Integer = 0 To 3
            ' Segment 1 runs from (0,40) to (20,30) m. At 200 units a metre it is expected as
            ' (0,8000) to (4000,6000), within 0.01.
            Assert.That({CDbl(ground(i)("10")), CDbl(ground(i)("20")), CDbl(ground(i)("11")), CDbl(ground(i)("21"))},
                        [Is].EqualTo({slope(i, 0) * 200, slope(i, 1) * 200, slope(i + 1, 0) * 200, slope(i + 1, 1) * 200}).Within(0.01), "segment " & (i + 1))
        Next
        Dim rocks = records.Where(Function(r) r("0") = "LINE" AndAlso r("8").StartsWith("LINE ")).Select(Function(r) r("8")).Distinct()
        ' One distinct "LINE …" layer per rock: the count must equal Ns and be 80.
        Assert.That(rocks.Count(), [Is].EqualTo(mSimulation.Ns).And.EqualTo(80))
    End Sub
End Class
