''' <summary>
''' The program's drawing through the W32 stand-in: the slope that 地形条件's OK draws into the
''' trajectory window's bitmap (mDraw's slope routine on plotform.hBitmap).
''' </summary>
<TestFixture>
Public Class DrawingTests

    <Test>
    Public Sub SlopeIsDrawnFilledIntoTheTrajectoryWindow()
        Dim s As slopeshape = TerrainTests.TypeSlope(TerrainTests.Xs, TerrainTests.Ys)
        Using New Dialogs(DialogResult.Yes)
            s.btnOK.PerformClick()
        End Using
        Using bmp As Bitmap = CType(W32.ImageFromHbitmap(mDraw.NewForm.hBitmap), Bitmap)
            ' Slope point (35, 12.5) in pixels, as mSimulation maps a rock's position.
            Dim px As Integer = CInt(mDraw.Xorg + (35 - mDraw.SmallX) * mDraw.ScaleXY)
            Dim py As Integer = CInt(mDraw.Yorg - (12.5 - mDraw.SmallY) * mDraw.ScaleXY)
            Dim onLine As Boolean = False
            For dx As Integer = -2 To 2
                For dy As Integer = -2 To 2
                    Dim c As Color = bmp.GetPixel(px + dx, py + dy)
                    If c.R < 90 And c.G < 90 And c.B < 90 Then onLine = True
                Next
            Next
            Assert.That(onLine, [Is].True, "the slope line")
            Assert.That(bmp.GetPixel(px, py + 8).ToArgb(), [Is].EqualTo(Color.FromArgb(255, 250, 170).ToArgb()), "under the slope: filled")
            Assert.That(bmp.GetPixel(px, py - 8).ToArgb(), [Is].EqualTo(Color.White.ToArgb()), "above the slope: white")
        End Using
    End Sub
End Class
