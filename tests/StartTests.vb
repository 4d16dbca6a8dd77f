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
            Assert.That(f.Controls.Find(b.Name, True), Has.Length.EqualTo(1), b.Name)
        Next
    End Sub
End Class
