''' <summary>Project files (.frs): 開く, 上書き保存, 名前を付けて保存.</summary>
<TestFixture>
Public Class FileTests

    <Test>
    Public Sub SavedProjectOpensAgainIntoEqualValues()
        Dim f As frmMain = Evlatia.My.MyProject.Forms.frmMain
        Dim path As String
        Using New Dialogs()
            ' Open returns the path of the opened file. 上書き保存 writes the new title back to that
            ' file, then 名前を付けて保存 writes u.frs, so line-by-line equality shows both commands write
            ' the same content.
            path = Project.Open()
            mDraw.strTitle = "題名B"
            f.mnuSave.PerformClick()
            mFileSave.m_EvlatiaFileName = "u.frs"
            f.mnuSaveAs.PerformClick()
        End Using
        ' Only the file name was changed, so the test expects u.frs in the folder of the opened
        ' file.
        Dim copy As String = IO.Path.Combine(IO.Path.GetDirectoryName(path), "u.frs")
        Assert.That(IO.File.ReadAllLines(copy), [Is].EqualTo(IO.File.ReadAllLines(path)))
        Dim name As String = mDraw.strDataName, x4 As String = mDraw.strXYShape(4, 1), para As String = mDraw.ParaMatrix(3, 2), xck As Single = mDraw.Xck(1)
        ' Clearing these fields makes the reopen prove that it restores them, rather than leaving
        ' old values in place.
        mDraw.strTitle = "" : mDraw.strDataName = "" : mDraw.strXYShape(4, 1) = ""
        Using New Dialogs()
            Project.OpenFile(copy)
        End Using
        Assert.That(mDraw.strTitle, [Is].EqualTo("題名B"))
        Assert.That(mDraw.strDataName, [Is].EqualTo(name).And.EqualTo("テスト斜面"))
        Assert.That(mDraw.strXYShape(4, 1), [Is].EqualTo(x4))
        Assert.That(mDraw.ParaMatrix(3, 2), [Is].EqualTo(para))
        Assert.That(mDraw.Xck(1), [Is].EqualTo(xck))
        Assert.That(mDraw.NP, [Is].EqualTo(5))
        Assert.That(mSimulation.Flag0, [Is].True, "a complete project is run again after open")
        ' After reopening, the current file is u.frs, so deleting it and pressing 上書き保存 must write
        ' it again with the full length and the title.
        IO.File.Delete(copy)
        Using New Dialogs()
            f.mnuSave.PerformClick()
        End Using
        Assert.That(IO.File.ReadAllLines(copy), Has.Length.EqualTo(484).And.Contains("題名B"), "上書き保存 of a file removed meanwhile")
    End Sub

    <Test>
    Public Sub OpenedFrameReachesTheReleaseHeightAboveTheSlope()
        Using New Dialogs()
            ' The expected top of the frame, 50, lies above the 49 m release point, so the frame
            ' contains it.
            Project.Open(Project.Line(367, "10"))
        End Using
        ' Released 10 m above x = 2 m, where the slope falls from 40 m to 30 m over 20 m: 49 m.
        Assert.That(mDraw.LargeY, [Is].EqualTo(50))
    End Sub

    <Test>
    Public Sub NewProjectSavedBeforeTheRockConditionsOpensAgainAtThatStep()
        Dim f As frmMain = Evlatia.My.MyProject.Forms.frmMain
        Using New Dialogs(DialogResult.Yes)
            ' Yes answers the box that the slope dialog's OK raises.
            TerrainTests.TypeSlope(TerrainTests.Xs, TerrainTests.Ys).btnOK.PerformClick()
        End Using
        Dim d As frmInitialSetting = Evlatia.My.MyProject.Forms.frmInitialSetting
        d.Show()
        d.Text4.Text = "30" : d.Text5.Text = "0.5" : d.Text6.Text = "0.02"
        d.btnOK.PerformClick()
        mFileSave.m_EvlatiaFolderPath = Project.NewFolder()
        mFileSave.m_EvlatiaFileName = "n.frs"
        Using boxes As New Dialogs()
            f.mnuSaveAs.PerformClick()
            ' No box is expected when saving a project that is only part set up.
            Assert.That(boxes.Texts, [Is].Empty)
        End Using
        Dim path As String = IO.Path.Combine(mFileSave.m_EvlatiaFolderPath, "n.frs")
        Dim whole() As String = IO.File.ReadAllLines(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "data", "project.frs"))
        Dim saved() As String = IO.File.ReadAllLines(path)
        ' A new project must be saved with the same number of lines as a complete one.
        Assert.That(saved.Length, [Is].EqualTo(whole.Length))
        ' Index 365 is the file's 366th line.
        Assert.That(saved(365), [Is].EqualTo("0"), "the rock's start position of a new project")
        ' Resetting first means the visible pictures after opening come from the file, not from
        ' the state left by the save.
        Project.NewProject()
        Using New Dialogs()
            Project.OpenFile(path)
        End Using
        Assert.That({f.Pic1G.Visible, f.Pic2G.Visible, f.Pic3R.Visible, mSimulation.flg(3)}, [Is].EqualTo({True, True, True, False}))
    End Sub

    <Test>
    Public Sub FileOfANewerVersionIsRefused()
        Evlatia.My.MyProject.Forms.frmMain.Show()
        mDraw.strTitle = "keep"
        Using boxes As New Dialogs()
            ' Exactly one box is expected. The unchanged title and the cleared flg(0) show that
            ' none of the file was loaded.
            Project.Open(Project.Line(2, "Ver2.10.11"))
            Assert.That(boxes.Texts, Has.Count.EqualTo(1))
        End Using
        Assert.That(mDraw.strTitle, [Is].EqualTo("keep"))
        Assert.That(mSimulation.flg(0), [Is].False)
    End Sub

    <Test>
    Public Sub TrialModeOpensATrialCountOf80()
        Using New Dialogs()
            ' The test expects both the count box and Ns to read 80 after opening this value.
            Project.Open(Project.Line(375, "300"))
        End Using
        Assert.That(Evlatia.My.MyProject.Forms.frmMain.Text1.Text, [Is].EqualTo("80"))
        Assert.That(mSimulation.Ns, [Is].EqualTo(80))
    End Sub
End Class
