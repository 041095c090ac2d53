''' <summary>
''' Tests AnalogClock's painting, repaint timer, themes, masks, image, dot colour and sizing with
''' xUnit facts and one theory. Most tests paint through Render and read single pixels at points
''' placed by the face geometry in Render's summary. They compare each pixel with the magenta
''' background, a plain render or a colour threshold, because the second hand's position depends on
''' the current time. The timer test instead shows a real form and counts Paint events while pumping
''' messages.
''' </summary>
Public Class AnalogClockTests

    ''' <summary>
    ''' Paints a 200 px clock through its own paint code onto a magenta bitmap. The inner face is
    ''' then 15 to 185 px, centred at (100, 100); the hands reach at most 61 px from the centre.
    ''' </summary>
    Private Shared Function Render(ByVal clock As AnalogClock) As Bitmap
        clock.Size = New Size(200, 200)
        Dim bmp As New Bitmap(200, 200)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.Magenta)
        End Using
        clock.DrawToBitmap(bmp, New Rectangle(0, 0, 200, 200))
        Return bmp
    End Function

    Private Shared Function Brightness(ByVal c As Color) As Integer
        ' Widening R first makes the sum Integer, from 0 to 765. Byte plus Byte would stay Byte
        ' and overflow, as at 255 + 255.
        Return CInt(c.R) + c.G + c.B
    End Function

    <Fact()> _
    Public Sub DrawsRoundFaceWithHandsAtCurrentTime()
        Dim clock As New AnalogClock
        Dim now As DateTime = DateTime.Now
        Dim b As Bitmap = Render(clock)
        Assert.Equal(Color.Magenta.ToArgb(), b.GetPixel(1, 1).ToArgb())
        ' Corner (1,1) stays magenta and is outside Region, so the control clips itself to a round
        ' shape.
        Assert.False(clock.Region.IsVisible(1, 1))
        Assert.True(clock.Region.IsVisible(100, 100))
        Assert.True(b.GetPixel(100, 30).G > 200)
        ' The hands meet in a hub at the centre, in the hour hand's dark blue on a light cyan
        ' face. The white second hand may cross one of these four points, not more.
        Dim hub As Integer = 0
        For Each p As Point In {New Point(98, 98), New Point(102, 98), New Point(98, 102), New Point(102, 102)}
            If b.GetPixel(p.X, p.Y).G < 180 Then hub += 1
        Next
        Assert.True(hub >= 3)
        ' The hour hand, 20 px out at the current hour's angle: one point either side of its
        ' middle line, as the second hand may cross one of them.
        Dim hrAngle As Double = 2 * Math.PI * (now.Hour + now.Minute / 60) / 12
        ' Steps 20 px along the hand, then s px across it: at 3:00, s = 1.5 reads (120, 101) and s
        ' = -1.5 reads (120, 98).
        Dim side = Function(s As Double) b.GetPixel(CInt(Math.Floor(100 + 20 * Math.Sin(hrAngle) + s * Math.Cos(hrAngle))), CInt(Math.Floor(100 - 20 * Math.Cos(hrAngle) + s * Math.Sin(hrAngle)))).G
        Assert.True(side(1.5) < 180 OrElse side(-1.5) < 180)
    End Sub

    <Fact()> _
    Public Sub TimerRepaintsEverySecond()
        Dim paints As Integer = 0
        Using form As New Form
            Dim clock As New AnalogClock
            form.Controls.Add(clock)
            form.Show()
            Application.DoEvents()
            ' The handler is attached after the first DoEvents, so the paint from showing the form
            ' is not counted.
            AddHandler clock.Paint, Sub(sender, e) paints += 1
            Dim until As DateTime = DateTime.Now.AddSeconds(3)
            While DateTime.Now < until
                Application.DoEvents()
                ' Pumping messages lets timer ticks and Paint run on this thread; the sleep keeps
                ' the loop from spinning.
                Threading.Thread.Sleep(20)
            End While
        End Using
        Assert.InRange(paints, 2, 5)
    End Sub

    <Fact()> _
    Public Sub ThemeSetsFaceColourAndUnknownThemePaintsNothing()
        Dim clock As New AnalogClock
        Dim aqua As Color = Render(clock).GetPixel(100, 30)
        clock.Theme = AnalogClock.Themes.Brass
        Assert.NotEqual(aqua, Render(clock).GetPixel(100, 30))
        ' Nine is no defined Themes value; the test expects neither the face nor the centre hub to
        ' be painted.
        clock.Theme = CType(9, AnalogClock.Themes)
        Dim b As Bitmap = Render(clock)
        Assert.Equal(Color.Magenta.ToArgb(), b.GetPixel(100, 30).ToArgb())
        Assert.Equal(Color.Magenta.ToArgb(), b.GetPixel(100, 100).ToArgb())
    End Sub

    <Theory()> _
    <InlineData(AnalogClock.Masks.Circular, 55, 55, 100, 17)> _
    <InlineData(AnalogClock.Masks.DiagonalLeft, 55, 55, 145, 55)> _
    <InlineData(AnalogClock.Masks.DiagonalRight, 145, 55, 55, 55)> _
    <InlineData(AnalogClock.Masks.MiddleBottom, 100, 165, 100, 35)> _
    <InlineData(AnalogClock.Masks.MiddleTop, 100, 35, 100, 165)> _
    Public Sub MaskLightensItsOwnArea(ByVal mask As AnalogClock.Masks, ByVal litX As Integer, ByVal litY As Integer, ByVal unlitX As Integer, ByVal unlitY As Integer)
        Dim clock As New AnalogClock
        Dim plain As Bitmap = Render(clock)
        clock.ThemeMask = mask
        Dim masked As Bitmap = Render(clock)
        ' The lit point must gain over 30 in its R+G+B sum, while the unlit point may shift by at
        ' most 3.
        Assert.True(Brightness(masked.GetPixel(litX, litY)) > Brightness(plain.GetPixel(litX, litY)) + 30)
        Assert.InRange(Brightness(masked.GetPixel(unlitX, unlitY)) - Brightness(plain.GetPixel(unlitX, unlitY)), -3, 3)
    End Sub

    <Fact()> _
    Public Sub ImageShowsUnderTwelveOClockDot()
        Dim clock As New AnalogClock
        Dim blue As New Bitmap(40, 40)
        Using g As Graphics = Graphics.FromImage(blue)
            g.Clear(Color.Blue)
        End Using
        clock.ThemeImage = blue
        Dim shown As Color = Render(clock).GetPixel(100, 37)
        Assert.True(shown.B > 200 AndAlso shown.G < 50)
        clock.ThemeImage = Nothing
        Assert.True(Render(clock).GetPixel(100, 37).G > 200)
    End Sub

    <Fact()> _
    Public Sub HourDotsTakeDotColour()
        Dim clock As New AnalogClock
        clock.ThemeDotColor = Color.Red
        ' This point lies beside the three o'clock dot, near the face's right edge.
        Dim dot As Color = Render(clock).GetPixel(178, 102)
        Assert.True(dot.R > 200 AndAlso dot.G < 60 AndAlso dot.B < 60)
    End Sub

    <Fact()> _
    Public Sub StaysSquareAndAtLeast125()
        Dim clock As New AnalogClock
        clock.Size = New Size(200, 150)
        Assert.Equal(New Size(200, 200), clock.Size)
        ' Changing only the height is undone, so the width decides the square's size.
        clock.Height = 300
        Assert.Equal(New Size(200, 200), clock.Size)
        clock.Size = New Size(50, 50)
        Assert.Equal(New Size(125, 125), clock.Size)
    End Sub

End Class
