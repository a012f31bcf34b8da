Imports System.Reflection

Public Class LineArtTests

    <Fact>
    Public Sub StartShowsTheLineDisplayAndTheSliderInAGoldenWindow()
        Dim form = LineArt.My.MyProject.Forms.Form1
        Try
            form.Show()
            ' The expected window is 841 by 400 client pixels, with the display filling it and the
            ' slider running from 1 to 1000 and starting at 1.
            Assert.Equal(New Size(841, 400), form.ClientSize)
            Assert.Equal(DockStyle.Fill, form.LineDisplay1.Dock)
            Assert.Same(form, form.LineDisplay1.Parent)
            Assert.Equal(1, form.TrackBar1.Minimum)
            Assert.Equal(1000, form.TrackBar1.Maximum)
            Assert.Equal(1, form.TrackBar1.Value)
        Finally
            ' Closing in Finally shuts the shared default form even when an assertion fails, so
            ' later tests don't find it open.
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DrawingShowsColouredLinesOnBlack()
        Using display As New LineDisplay With {.Size = New Size(300, 200), .points = 50},
              bmp As New Bitmap(300, 200)
            display.DrawToBitmap(bmp, New Rectangle(0, 0, 300, 200))
            ' The bottom-right corner is expected to be the black background.
            Assert.Equal(Color.Black.ToArgb(), bmp.GetPixel(299, 199).ToArgb())
            Dim coloured = 0
            For x = 0 To 299
                For y = 0 To 199
                    Dim c = bmp.GetPixel(x, y)
                    ' A pixel counts as coloured when its strongest and weakest channels differ by
                    ' more than 100: pure red (255,0,0) gives 255, while black, white and greys
                    ' give 0.
                    If Math.Max(c.R, Math.Max(c.G, c.B)) - Math.Min(c.R, Math.Min(c.G, c.B)) > 100 Then coloured += 1
                Next
            Next
            Assert.True(coloured > 500, $"{coloured} coloured pixels")
        End Using
    End Sub

    <Fact>
    Public Sub ScrollingTheSliderSetsThePointsDrawn()
        Using form As New Form1
            form.TrackBar1.Value = 640
            ' Setting Value from code doesn't raise Scroll, so the protected OnScroll is invoked
            ' by reflection to act like a user drag.
            GetType(TrackBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).
                Invoke(form.TrackBar1, {EventArgs.Empty})
            Assert.Equal(640, form.LineDisplay1.points)
        End Using
    End Sub

    <Fact>
    Public Sub ColourRuleLoopsThroughTheRainbow()
        Dim transition As Object = Activator.CreateInstance(
            GetType(LineDisplay).GetNestedType("ColorTransition", BindingFlags.NonPublic))
        ' GetFrame is called late-bound on Object because the nested type is not public.
        Dim frame = Function(f As Single) CType(transition.GetFrame(f, 6000.0F), Color).ToArgb()
        Assert.Equal(Color.Red.ToArgb(), frame(0))
        Assert.Equal(Color.Violet.ToArgb(), frame(6000))
        ' A twelfth of the way is half way from Red to Orange.
        Assert.Equal(Color.FromArgb(255, 82, 0).ToArgb(), frame(500))
        ' Half way from Violet back toward Red.
        Assert.Equal(Color.FromArgb(246, 65, 119).ToArgb(), frame(6500))
        ' Past Violet at 6000, the colour fades back and reaches Red again at 7000.
        Assert.Equal(Color.Red.ToArgb(), frame(7000))
    End Sub

End Class
