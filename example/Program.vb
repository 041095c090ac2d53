Module Program

    ''' <summary>
    ''' Puts one AnalogClock on a form. The optional arguments, in order, are Theme (a name or
    ''' number), ThemeMask, ThemeDotColor (a colour name) and ThemeImage (a picture file).
    ''' </summary>
    <STAThread()> _
    Sub Main(ByVal args As String())
        Dim clock As New AnalogClock
        clock.Dock = DockStyle.Fill
        If args.Length > 0 Then clock.Theme = [Enum].Parse(GetType(AnalogClock.Themes), args(0), True)
        If args.Length > 1 Then clock.ThemeMask = [Enum].Parse(GetType(AnalogClock.Masks), args(1), True)
        If args.Length > 2 Then clock.ThemeDotColor = Color.FromName(args(2))
        If args.Length > 3 Then clock.ThemeImage = New Bitmap(args(3))
        Dim form As New Form
        form.Text = "AnalogClock"
        form.ClientSize = New Size(250, 250)
        form.Controls.Add(clock)
        Application.Run(form)
    End Sub

End Module
