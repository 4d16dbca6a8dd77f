''' <summary>Input dialogs of the main window: 初期設定, 落石条件, 分析設定.</summary>
<TestFixture>
Public Class InputTests

    <Test>
    Public Sub InitialSettingsOkStoresTheValuesAndTheStep()
        Dim forms = Evlatia.My.MyProject.Forms
        ' Starting from a new project means flg(0) and the main window's pictures reflect only
        ' this OK.
        Project.NewProject()
        Dim d As frmInitialSetting = forms.frmInitialSetting
        d.Show()
        d.Text1.Text = "斜面A" : d.Text2.Text = "検討1" : d.Text3.Text = "注記"
        d.Text4.Text = "30" : d.Text5.Text = "0.5" : d.Text6.Text = "0.02"
        ' OK copies the six boxes into mDraw, converting the last three to Single, and sets
        ' flg(0).
        d.btnOK.PerformClick()
        Assert.That(mSimulation.flg(0), [Is].True)
        Assert.That({mDraw.strDataName, mDraw.strTitle, mDraw.strComment}, [Is].EqualTo({"斜面A", "検討1", "注記"}))
        Assert.That({mDraw.MaxFlyAngle, mDraw.VVmin, mDraw.Ak}, [Is].EqualTo({30.0!, 0.5!, 0.02!}))
        Assert.That(forms.frmMain.Pic1G.Visible, [Is].True)
    End Sub

    <Test>
    Public Sub InitialSettingsRefuseAZeroAirResistance()
        Dim forms = Evlatia.My.MyProject.Forms
        Project.NewProject()
        ' Ak is preset to a nonzero value, so if it is unchanged after OK, the zero was not
        ' stored.
        mDraw.Ak = 0.01
        Dim d As frmInitialSetting = forms.frmInitialSetting
        d.Show()
        d.Text4.Text = "30" : d.Text5.Text = "0.5" : d.Text6.Text = "0"
        Using boxes As New Dialogs
            d.btnOK.PerformClick()
            Assert.That(boxes.Texts, Has.Count.EqualTo(1))
        End Using
        Assert.That(mDraw.Ak, [Is].EqualTo(0.01!))
        Assert.That(mSimulation.flg(0), [Is].False)
        ' The refused dialog stays open, so the test closes it itself.
        Assert.That(d.Visible, [Is].True)
        d.Close()
    End Sub

    <Test>
    Public Sub CountAndStepBoxesTakeDigitsButNoLetters()
        Dim f As frmMain = Evlatia.My.MyProject.Forms.frmMain
        f.Show()
        ' OnKeyPress is protected, so it is called by reflection; this raises the box's KeyPress
        ' handlers as typing would.
        Dim press = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each box As TextBox In {f.Text1, f.Text2}
            For Each key As Char In {"a"c, "i"c, "5"c}
                Dim e As New KeyPressEventArgs(key)
                press.Invoke(box, {e})
                ' Letters must be marked Handled, which rejects them, while the digit passes
                ' through.
                Assert.That(e.Handled, [Is].EqualTo(Char.IsLetter(key)), box.Name & " " & key)
            Next
        Next
    End Sub

    <Test>
    Public Sub AnalysisSettingsOkStoresTheSettingsAndTheCriticalValue()
        Using New Dialogs()
            Project.Open()
            ' The table is opened first so the check at the end can see OK update the open table's
            ' labels.
            Evlatia.My.MyProject.Forms.frmMain.照査点1分析.PerformClick()
            Application.DoEvents()
        End Using
        Dim d As frmAnalysisSetting = Evlatia.My.MyProject.Forms.frmAnalysisSetting
        d.Show()
        d.Option11.Checked = True                       ' 正規分布
        d.Combo1.SelectedIndex = 6                      ' 99 %
        d.Option41.Checked = True : d.Text1.Text = "10" ' 10 bins
        d.Option51.Checked = True : d.Option61.Checked = True
        d.btnOK.PerformClick()
        Assert.That(mSimulation.OptANL, [Is].EqualTo(2))
        Assert.That(Module4.strProb, [Is].EqualTo("99"))
        ' 2.326348 is the standard normal quantile at 0.99, the value matching the 99 % choice.
        Assert.That(Module4.ProbX, [Is].EqualTo(2.326348).Within(0.00001))
        Assert.That(Module4.CMBListIndex, [Is].EqualTo(6))
        Assert.That({mSimulation.Opt67, Module4.histDiv}, [Is].EqualTo({0, 10}))
        Assert.That({mSimulation.OptDA, mSimulation.OptAB}, [Is].EqualTo({False, False}))
        Assert.That(Module4.sngDV, [Is].EqualTo(1.035!), "Anderson-Darling at 1 %")
        Dim t As table = Evlatia.My.MyProject.Forms.table
        Assert.That({t.Label7(24).Text, t.Label7(26).Text}, [Is].EqualTo({"99%", "99 %"}), "the open table's confidence labels")
        ' With 正規分布 chosen instead of automatic, 分布指定 must be disabled.
        Assert.That(t.Command1(0).Enabled, [Is].False, "分布指定 is for 自動 only")
    End Sub
End Class
