''' <summary>Input dialogs of the main window: 初期設定, 落石条件, 分析設定.</summary>
<TestFixture>
Public Class InputTests

    <Test>
    Public Sub InitialSettingsOkStoresTheValuesAndTheStep()
        Dim forms = Evlatia.My.MyProject.Forms
        Project.NewProject()
        Dim d As frmInitialSetting = forms.frmInitialSetting
        d.Show()
        d.Text1.Text = "斜面A" : d.Text2.Text = "検討1" : d.Text3.Text = "注記"
        d.Text4.Text = "30" : d.Text5.Text = "0.5" : d.Text6.Text = "0.02"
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
        Assert.That(d.Visible, [Is].True)
        d.Close()
    End Sub
End Class
