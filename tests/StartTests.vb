<Assembly: Apartment(System.Threading.ApartmentState.STA)>

''' <summary>The start behind the purchase check: trial mode, frmMain's default instance.</summary>
<TestFixture>
Public Class StartTests

    <Test>
    Public Sub MainWindowShowsItsMenuAndStepButtons()
        Dim f As frmMain = Evlatia.My.MyProject.Forms.frmMain
        f.Show()
        Application.DoEvents()
        Assert.That(f.Visible, [Is].True)
        Assert.That(f.MenuStrip1.Items.Count, [Is].GreaterThan(0))
        For Each b As Button In {f.初期設定, f.地形条件, f.落石条件, f.開始, f.軌跡図表示, f.照査点設定}
            ' Controls.Find with True searches nested containers. Exactly one match shows that
            ' each step button is on the form and that its name is unique.
            Assert.That(f.Controls.Find(b.Name, True), Has.Length.EqualTo(1), b.Name)
        Next
    End Sub

    <Test>
    Public Sub TrialButtonLeadsThroughTheLimitNoticeToTheMainWindow()
        Dim forms = Evlatia.My.MyProject.Forms
        forms.frmPassWord.Show()
        forms.frmPassWord.btnTrial.PerformClick()
        Application.DoEvents()
        ' The trial button leaves FlagPassWord False, and frmLimit must show before the main
        ' window.
        Assert.That(mDraw.FlagPassWord, [Is].False)
        Assert.That(forms.frmLimit.Visible, [Is].True)
        forms.frmLimit.btnOK.PerformClick()
        Application.DoEvents()
        Assert.That(forms.frmMain.Visible, [Is].True)
        Assert.That(mDraw.MaxRow, [Is].LessThan(50), "trial mode greys rows from MaxRow on")
    End Sub

    <Test>
    Public Sub NewProjectClearsWhatWasEntered()
        Dim f As frmMain = Evlatia.My.MyProject.Forms.frmMain
        f.Show()
        f.Text1.Text = "120"
        ' State set by hand, including Pic1G shown and Pic1R hidden, so the assertions below can
        ' see 新規作成 reset each part.
        mSimulation.flg(0) = True
        mDraw.strDataName = "斜面A"
        f.Pic1G.Visible = True : f.Pic1R.Visible = False
        Project.NewProject()
        Assert.That(f.Text1.Text, [Is].Empty)
        Assert.That(mSimulation.flg(0), [Is].False)
        Assert.That(mDraw.strDataName, [Is].Empty)
        Assert.That(f.Pic1R.Visible, [Is].True)
    End Sub
End Class
