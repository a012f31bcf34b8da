' Draws an animated sine wave on a black background, redrawn whenever the timer ticks. Each paint
' renders into an offscreen bitmap and then copies it to the screen. One stopwatch drives both the
' wave's phase and its colours. The nested class blends around a rainbow list of colours according
' to elapsed milliseconds. A frames-per-second readout is drawn last.
Imports System.Drawing.Drawing2D

Public Class LineDisplay
    Inherits Control
    WithEvents Tmr As New Timer With {.Enabled = True, .Interval = 1}
    Dim watch As Stopwatch = Stopwatch.StartNew()
    Dim dp = 0.01
    Dim TransitionLength = 15000
    Dim Speed As Integer = 150
    Public points = 1
    Public Sub New()
        MyBase.New()
        SetStyle(ControlStyles.UserPaint _
            Or ControlStyles.OptimizedDoubleBuffer _
            Or ControlStyles.ResizeRedraw _
            Or ControlStyles.AllPaintingInWmPaint, True)
        ' Each tick only invalidates the control, so the paint rate depends on the timer and on
        ' how long painting takes.
        AddHandler Tmr.Tick, Sub() Invalidate()
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        ' A bitmap needs a width and height of at least 1, and the wave divides by Width - 1.
        If Width < 2 OrElse Height < 1 Then Return
        Dim bmp = New Bitmap(Width, Height)
        Dim g = Graphics.FromImage(bmp)
        Dim t = watch.ElapsedMilliseconds
        Static ColorTransition As New ColorTransition

        With g
            .SmoothingMode = SmoothingMode.AntiAlias
            ' Scales drawing to 65% and moves the origin to 2.5% of the width and the vertical
            ' middle, so wave heights are offsets above and below centre.
            Dim m = New Matrix(0.65, 0, 0, 0.65, Width * 0.025, Height / 2)
            .Transform = m
            m.Dispose()

            .Clear(Color.Black)
            Dim YScale = Height / points
            Dim XScale = Width / points
            ' The phase advances Speed/100 radians per second, so 150 gives 1.5 rad/s of
            ' scrolling.
            Dim p = watch.Elapsed.TotalSeconds * Speed / 100
            Dim w = Width - 1
            Dim h = Height - 1
            ' The gradient spans 1.25 widths, and its end colour is taken points*50 ms further
            ' along the colour cycle.
            Dim b = New LinearGradientBrush(New Point(0, 0), New Point(Width * 1.25, 0), ColorTransition.GetFrame(t, TransitionLength), ColorTransition.GetFrame(t + points * 50, TransitionLength))
            Dim pen = New Pen(b, 3)
            For i = 0 To points - 1
                ' i*XScale is the x position, so this is sin(2πx/w + p): one full period across
                ' the width.
                Dim y1 = Sin(2 * Math.PI * i * XScale / w + p)
                ' Alpha runs from 0 to 255, and i=0 gives 127.5 (half opaque). Each strand's hue
                ' is offset by i*100 ms.
                Dim c = New Pen(Color.FromArgb((Sin((3 * i * Math.PI) / (2 * points)) + 1) * 255 / 2, ColorTransition.GetFrame(t + i * 100, TransitionLength)))

                ' Joins the wave point to a point half a width to the right at the mirrored
                ' height.
                .DrawLine(c, CInt(i * XScale), CInt((((h / 2) - 10) * y1)), CInt((w / 2) + i * XScale), CInt(((10 - (h / 2)) * y1)))
                c.Dispose()


                pen.SetLineCap(LineCap.Round, LineCap.Round, DashCap.Round)
                ' This segment ends at the next sample, computed with the same formula as y1.
                .DrawLine(pen, CInt(i * XScale), CInt((((h / 2) - 10) * y1)), CInt((i + 1) * XScale), CInt((((h / 2) - 10) * Sin(2 * Math.PI * (1 / w) * (i + 1) * XScale + p))))
            Next
            pen.Dispose()
            b.Dispose()
            ' Static, so it keeps the previous paint's time; the FPS value is 1000 divided by the
            ' milliseconds since the last paint.
            Static previousPaint As Date = Now
            ' The transform is reset so the text is neither scaled nor shifted.
            .ResetTransform()
            .DrawString(Math.Round(1000 / (Now - previousPaint).TotalMilliseconds, 1) & " FPS", Font, Brushes.White, 0, 0)
            previousPaint = Now

        End With
        g.Dispose()

        e.Graphics.InterpolationMode = InterpolationMode.Low
        e.Graphics.DrawImageUnscaled(bmp, 0, 0)
        bmp.Dispose()
    End Sub
    Private Function Sin(a As Double) As Double
        Return Math.Sin(a)
    End Function
    Private Class ColorTransition
        Public Property Colors As List(Of Color) = New List(Of Color) From {Color.Red, Color.Orange, _
                                                               Color.Yellow, Color.Green, _
                                                               Color.Blue, Color.Indigo, _
                                                               Color.Violet}
        Public Function GetFrame(frame As Single, steps As Single) As Color
            ' Mod binds looser than / and *, giving a position in [0, 7). For example, frame 7500
            ' with steps 15000 gives 0.5*6 = 3, which is Green.
            Dim lowerFrame = frame / steps * (Colors.Count - 1) Mod Colors.Count

            Dim lowerColor = Colors(Math.Floor(lowerFrame))
            ' Wraps from Violet back to Red.
            Dim higherColor = Colors((Math.Floor(lowerFrame) + 1) Mod Colors.Count)

            Dim k = lowerFrame - CInt(Math.Floor(lowerFrame))

            ' Blends each channel linearly. Halfway from Red to Orange, G becomes 0 + (165-0)*0.5
            ' = 82.5.
            Dim r = lowerColor.R + ((CInt(higherColor.R) - lowerColor.R) * k)
            Dim g = lowerColor.G + ((CInt(higherColor.G) - lowerColor.G) * k)
            Dim b = lowerColor.B + ((CInt(higherColor.B) - lowerColor.B) * k)

            Return Color.FromArgb(r, g, b)
        End Function
    End Class

End Class
