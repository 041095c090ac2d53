' Paints a round, square analog clock control in one of nine color themes, with an optional glass
' highlight shape, an optional small image and hour, minute and second hands taken from the
' current time. OnPaint loads the shared blend, picks a theme's three colors into m_Color,
' m_ColorLight and m_ColorDark, then calls DrawControlSkin. DrawControlSkin clips the control to
' an ellipse and layers the face, image, hour dots and highlight, then calls
' DrawHoursMinutesSeconds for the hands. Both drawing methods read the color fields and m_blend,
' so they depend on OnPaint filling them first. Every property setter invalidates the control to
' force a repaint, and SetBoundsCore keeps height equal to width.
#Region "Imports"

Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D

#End Region

<Designer("System.Windows.Forms.Design.ParentControlDesigner, System.Design", GetType(System.ComponentModel.Design.IDesigner))> Partial Public Class AnalogClock
    Inherits Control

#Region "Enums"

    ''' <summary>
    ''' Each value selects a color triple in OnPaint; a value outside this list matches no Case
    ''' there, so nothing is drawn.
    ''' </summary>
    Public Enum Themes As Integer
        Aqua = 0
        Blue = 1
        Brass = 2
        Chocolate = 3
        Gold = 4
        Green = 5
        Maroon = 6
        Purple = 7
        Red = 8
    End Enum

    ''' <summary>
    ''' Selects the glass highlight shape built by GetMaskPath; None gives a zero-size ellipse, so
    ''' the highlight fill paints nothing.
    ''' </summary>
    Public Enum Masks As Integer
        Circular = 0
        DiagonalLeft = 1
        DiagonalRight = 2
        MiddleBottom = 3
        MiddleTop = 4
        None = 5
    End Enum
#End Region

#Region "Declarations"

    ''' <summary>
    ''' One Blend is shared by every gradient brush; its Factors and Positions are assigned at the
    ''' start of each OnPaint, before any brush takes it.
    ''' </summary>
    Private m_blend As New Blend                'Needs to be firstly declared and then Blend properties must be set
    ''' <summary>
    ''' Paired index by index with m_Positions, so both arrays must keep the same length; the factor
    ''' rises from 0 at both ends to 1 at the midpoint, so each gradient shows its start color at
    ''' the edges and its end color in the middle.
    ''' </summary>
    Private m_Factors As Single() = {0.0F, 0.2F, 0.5F, 0.7F, 1.0F, 0.7F, 0.5F, 0.2F, 0.0F}
    ''' <summary>
    ''' Blend positions must begin at 0 and end at 1 and rise in between.
    ''' </summary>
    Private m_Positions As Single() = {0.0F, 0.1F, 0.3F, 0.4F, 0.5F, 0.6F, 0.7F, 0.8F, 1.0F}
    Private m_Font As Font = New Font("Tahoma", 11, FontStyle.Bold)
    ''' <summary>
    ''' Starts at 0, which is Aqua, matching the DefaultValue attribute on Theme.
    ''' </summary>
    Private m_Theme As AnalogClock.Themes
    Private m_Mask As Masks = Masks.None
    ''' <summary>
    ''' Filled per theme in OnPaint and read by both drawing methods; they hold no theme colors
    ''' before the first paint.
    ''' </summary>
    Private m_Color, m_ColorLight, m_ColorDark As Color
    Private m_DotColor As Color = Color.Black
    ''' <summary>
    ''' Nothing means no image is drawn on the face.
    ''' </summary>
    Private bmp As Bitmap = Nothing

#End Region

#Region "Properties"

    <DefaultValue(GetType(AnalogClock.Themes), "Aqua"), Description("Set Analog Theme"), Category("Appearance"), Browsable(True)> _
    Public Property Theme() As AnalogClock.Themes
        Get
            Return m_Theme
        End Get
        Set(ByVal value As AnalogClock.Themes)
            If Not value = m_Theme Then
                m_Theme = value
            End If
            ' Invalidate runs even when the value is unchanged, so assigning the same value still
            ' repaints; the other setters below behave the same way.
            Me.Invalidate()
        End Set
    End Property

    <Browsable(True), DefaultValue(GetType(AnalogClock.Masks), "None"), Description("Set Analog Mask"), Category("Appearance")> _
    Public Property ThemeMask() As AnalogClock.Masks
        Get
            Return m_Mask
        End Get
        Set(ByVal value As AnalogClock.Masks)
            If Not value = m_Mask Then
                m_Mask = value
            End If
            Me.Invalidate()
        End Set
    End Property

    <Browsable(True), Category("Appearance"), DefaultValue(GetType(Image), "None"), Description("Set Analog Image")> _
    Public Property ThemeImage() As Image
        Get
            Return bmp
        End Get
        Set(ByVal value As Image)
            ' Compares references, and the control keeps the reference it is given.
            If Not value Is bmp Then
                bmp = value
            End If
            Me.Invalidate()
        End Set
    End Property

    <Browsable(True), Category("Appearance"), DefaultValue(GetType(Color), "Black"), Description("Set Analog ImageDot Color")> _
    Public Property ThemeDotColor() As Color
        Get
            Return m_DotColor
        End Get
        Set(ByVal value As Color)
            If Not value = m_DotColor Then
                m_DotColor = value
            End If
            Me.Invalidate()
        End Set
    End Property

#End Region

#Region "Methods"

    Public Sub New()
        MyBase.New()

        ' UserPaint and AllPaintingInWmPaint route all drawing through OnPaint, DoubleBuffer
        ' paints into a buffer to avoid flicker, and ResizeRedraw repaints the whole face on
        ' resize, which is needed because every shape is sized from ClientRectangle;
        ' SupportsTransparentBackColor must be set before BackColor can be Transparent.
        Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.DoubleBuffer Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.ContainerControl, True)

        ' Transparent control 
        ' This must be set in the control's constructor
        MyBase.BackColor = Color.Transparent
        ' set the minimum size to replicate the overall look of a clock.
        Me.MinimumSize = New Size(125, 125)

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub DrawControlSkin(ByVal e As PaintEventArgs)
        ' The clip region is rebuilt as an ellipse on every paint, so the control is round;
        ' GetControlRectangle reads the bounds of this region, so this step must come first.
        Me.Region = New Region(GetRegionPath(ClientRectangle))
        'Getting rectangle to draw
        Dim r As Rectangle = GetControlRectangle(e.Graphics)
        'Draw ellipse
        Dim center As Point = GetRectangleCenterPoint(r)
        ' The rings are insets from the centre: for a 200 x 200 client the shadow spans 5 to 195,
        ' gRect 10 to 190, bulge 12 to 188 and the inner face 15 to 185.
        Dim shadow As Rectangle = Rectangle.FromLTRB(center.X - (ClientRectangle.Width / 2) + 5, center.Y - (ClientRectangle.Height / 2) + 5, center.X + (ClientRectangle.Width / 2) - 5, center.Y + (ClientRectangle.Height / 2) - 5)
        Dim dotPath As GraphicsPath
        Dim ellipse1, ellipse2, ellipse3, ellipse4 As LinearGradientBrush
        Dim gRect As Rectangle = Rectangle.FromLTRB(center.X - (ClientRectangle.Width / 2) + 10, center.Y - (ClientRectangle.Height / 2) + 10, center.X + (ClientRectangle.Width / 2) - 10, center.Y + (ClientRectangle.Height / 2) - 10)
        Dim maskPath As GraphicsPath
        Dim innerEllipseRect As Rectangle
        Dim bulge As Rectangle = Rectangle.FromLTRB(center.X - (ClientRectangle.Width / 2) + 12, center.Y - (ClientRectangle.Height / 2) + 12, center.X + (ClientRectangle.Width / 2) - 12, center.Y + (ClientRectangle.Height / 2) - 12)
        innerEllipseRect = Rectangle.FromLTRB(center.X - (ClientRectangle.Width / 2) + 15, center.Y - (ClientRectangle.Height / 2) + 15, center.X + (ClientRectangle.Width / 2) - 15, center.Y + (ClientRectangle.Height / 2) - 15)
        ' Vertical gradient over the whole region from black to the theme color, used for the
        ' outer shadow ring.
        ellipse1 = New LinearGradientBrush(r, Color.Black, m_Color, 90.0F, False)
        ellipse1.Blend = m_blend
        ellipse1.LinearColors = {Color.Black, m_Color}
        ' Horizontal gradient from a translucent light color to the opaque dark color, used for
        ' the main ring.
        ellipse2 = New LinearGradientBrush(gRect, Color.FromArgb(84, m_ColorLight), Color.FromArgb(255, m_ColorDark), 180.0F, True)
        ellipse2.Blend = m_blend
        ellipse3 = New LinearGradientBrush(innerEllipseRect, Color.FromArgb(84, m_ColorLight), Color.FromArgb(64, m_ColorDark), 90.0F, True)
        ellipse2.Blend = m_blend
        ' Layers are painted back to front: shadow, ring, rim, bulge, inner face, image, dots,
        ' highlight, hands; each later layer covers the earlier ones.
        e.Graphics.FillEllipse(ellipse1, shadow)
        e.Graphics.FillEllipse(ellipse2, gRect)
        Using pn As New Pen(Color.FromArgb(100, m_ColorLight), 2)
            e.Graphics.DrawEllipse(pn, gRect)
        End Using
        ' ellipse2 is reused for the bulge with new colors, and its gradient still spans gRect
        ' rather than bulge.
        ellipse2.LinearColors = {Color.FromArgb(95, Color.Black), m_Color}
        e.Graphics.FillEllipse(ellipse2, bulge)
        ellipse3.Blend = m_blend
        e.Graphics.FillEllipse(ellipse3, innerEllipseRect)
        ' The highlight shape is sized from the inner face.
        maskPath = GetMaskPath(innerEllipseRect)
        ' Faint white left-to-right gradient that gives the glass effect over the mask shape.
        ellipse4 = New LinearGradientBrush(gRect, Color.FromArgb(84, Color.White), Color.FromArgb(64, Color.White), 0.0F, True)
        ellipse4.Blend = m_blend
        dotPath = GetDotPath(innerEllipseRect)
        If Not bmp Is Nothing Then
            ' The dot ring's bounds are passed to GetImagePath, which returns a 30 x 25 ellipse
            ' near the top of the ring; DrawImage stretches the image to that rectangle.
            Using targetBounds As GraphicsPath = GetImagePath(GetRectangle(dotPath.GetBounds))
                e.Graphics.DrawImage(bmp, GetRectangle(targetBounds.GetBounds))
            End Using
        End If
        Using dotBrush As New SolidBrush(m_DotColor)
            e.Graphics.FillPath(dotBrush, dotPath)
        End Using
        ' The highlight is filled after the image and dots so it glazes them, and before the hands
        ' so they are drawn over it.
        e.Graphics.FillPath(ellipse4, maskPath)
        DrawHoursMinutesSeconds(e, r)
        ellipse1.Dispose()
        ellipse2.Dispose()
        ellipse3.Dispose()
        ellipse4.Dispose()
        maskPath.Dispose()
        dotPath.Dispose()
        GC.Collect()
    End Sub

    Private Sub DrawHoursMinutesSeconds(ByVal e As PaintEventArgs, ByVal Rect As Rectangle)
        'Set center point of clock
        e.Graphics.TranslateTransform((Rect.X + Rect.Width) / 2, (Rect.Y + Rect.Height) / 2, MatrixOrder.Append)
        ' The origin is moved to ((X + Width) / 2, (Y + Height) / 2), which is the centre because
        ' the region's bounds start at 0, 0; the hands are then drawn around 0, 0.
        Dim hrAngle, minAngle, secAngle As Single
        ' The time is read once, so all three hands show the same instant.
        Dim nowTime As DateTime = DateTime.Now
        Dim hr As Integer = nowTime.Hour
        Dim mn As Integer = nowTime.Minute
        Dim sc As Integer = nowTime.Second
        'Hour Hand
        Dim hourLength As Integer = (Rect.Width / 4)
        Dim hourHand(3) As Point
        ' For a width of 200 the hour hand is 50, the minute hand 59 and the second hand 61; the
        ' fixed offsets shrink in proportion as the clock grows.
        Dim minuteLength As Integer = hourLength + 9              'Slight increase in length minute hand
        Dim secondLength As Integer = hourLength + 11              'Slight increase in length seconds hand
        ' Angles are radians clockwise from 12 o'clock, with fractional minutes and hours so the
        ' hands move smoothly; at 3:30:00 the hour angle is 2π·3.5/12 ≈ 1.83 rad (105°) and the
        ' minute angle is π. A 24-hour value such as 15 gives the same position as 3, one full
        ' turn later.
        secAngle = ((2 * Math.PI) * sc) / 60
        minAngle = ((2 * Math.PI) * (mn + (sc / 60))) / 60
        hrAngle = ((2 * Math.PI) * (hr + (mn / 60))) / 12
        Dim hourPath As New GraphicsPath
        ' With y pointing down, the tip is at (L·sin a, −L·cos a); the two base points lie 5 px
        ' either side of the centre along the perpendicular (cos a, sin a), making a thin triangle
        ' closed back at the tip.
        hourHand(0) = New Point(Convert.ToInt32(hourLength * Math.Sin(hrAngle)), Convert.ToInt32(-hourLength * Math.Cos(hrAngle)))
        hourHand(1) = New Point(Convert.ToInt32(-5 * Math.Cos(hrAngle)), Convert.ToInt32(-5 * Math.Sin(hrAngle)))
        hourHand(2) = New Point(Convert.ToInt32(5 * Math.Cos(hrAngle)), Convert.ToInt32(5 * Math.Sin(hrAngle)))
        hourHand(3) = New Point(Convert.ToInt32(hourLength * Math.Sin(hrAngle)), Convert.ToInt32(-hourLength * Math.Cos(hrAngle)))

        hourPath.AddPolygon(hourHand)
        ' The brush is sized from the hand's own bounds, so the gradient follows each hand.
        Dim bru As New LinearGradientBrush(hourPath.GetBounds, Color.Black, m_ColorLight, 90.0F, False)
        bru.Blend = m_blend
        e.Graphics.FillPath(bru, hourPath)
        'Minute Hand
        Dim minutePath As New GraphicsPath
        Dim minuteHand(3) As Point
        minuteHand(0) = New Point(Convert.ToInt32(minuteLength * Math.Sin(minAngle)), Convert.ToInt32(-minuteLength * Math.Cos(minAngle)))
        minuteHand(1) = New Point(Convert.ToInt32(-5 * Math.Cos(minAngle)), Convert.ToInt32(-5 * Math.Sin(minAngle)))
        minuteHand(2) = New Point(Convert.ToInt32(5 * Math.Cos(minAngle)), Convert.ToInt32(5 * Math.Sin(minAngle)))
        minuteHand(3) = New Point(Convert.ToInt32(minuteLength * Math.Sin(minAngle)), Convert.ToInt32(-minuteLength * Math.Cos(minAngle)))

        minutePath.AddPolygon(minuteHand)
        Dim bru1 As New LinearGradientBrush(minutePath.GetBounds, Color.Black, m_ColorLight, 90.0F, False)
        bru1.Blend = m_blend
        e.Graphics.FillPath(bru1, minutePath)
        ' The 10 px hub is filled after both hands to cover their bases; the second hand is drawn
        ' after it so it lies on top.
        e.Graphics.FillEllipse(bru, -5, -5, 10, 10)
        Dim p As Pen = New Pen(Color.White, -1)
        Dim start As Point = New Point(0, 0)
        Dim [end] As Point = New Point(Convert.ToInt32(secondLength * Math.Sin(secAngle)), Convert.ToInt32(-secondLength * Math.Cos(secAngle)))

        e.Graphics.DrawLine(p, start, [end])
        ' Removes the centring translation so later drawing on this Graphics is not offset.
        e.Graphics.ResetTransform()
        bru.Dispose()
        bru1.Dispose()
        p.Dispose()
        hourPath.Dispose()
        minutePath.Dispose()
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Invalidates the control so the hands are redrawn with the current time; the signature
    ''' matches an EventHandler.
    ''' </summary>
    Private Sub TimerTick(ByVal sender As Object, ByVal e As EventArgs)
        Invalidate()
    End Sub

    Protected Overrides Sub SetBoundsCore(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal specified As BoundsSpecified)
        ' Height is replaced by width, so the control stays square and the face stays round;
        ' asking for 200 x 150 gives 200 x 200.
        MyBase.SetBoundsCore(x, y, width, width, specified)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        e.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic
        ' The blend is loaded before any brush in DrawControlSkin or DrawHoursMinutesSeconds uses
        ' it.
        m_blend.Factors = m_Factors
        m_blend.Positions = m_Positions
        Select Case m_Theme
            Case AnalogClock.Themes.Aqua
                m_Color = Color.Aqua
                m_ColorLight = Color.SteelBlue
                m_ColorDark = Color.Aquamarine
                DrawControlSkin(e)
            Case AnalogClock.Themes.Blue
                m_Color = Color.DodgerBlue
                m_ColorLight = Color.CornflowerBlue
                m_ColorDark = Color.MediumBlue
                DrawControlSkin(e)
            Case AnalogClock.Themes.Brass
                m_Color = Color.Orange
                m_ColorLight = Color.OrangeRed
                m_ColorDark = Color.Gold
                DrawControlSkin(e)
            Case AnalogClock.Themes.Chocolate
                m_Color = Color.SaddleBrown
                m_ColorLight = Color.Chocolate
                m_ColorDark = Color.Brown
                DrawControlSkin(e)
            Case AnalogClock.Themes.Gold
                m_Color = Color.Yellow
                m_ColorLight = Color.Orange
                m_ColorDark = Color.DarkOrange
                DrawControlSkin(e)
            Case AnalogClock.Themes.Green
                m_Color = Color.LimeGreen
                m_ColorLight = Color.Lime
                m_ColorDark = Color.Green
                DrawControlSkin(e)
            Case AnalogClock.Themes.Maroon
                m_Color = Color.Firebrick
                m_ColorLight = Color.OrangeRed
                m_ColorDark = Color.Maroon
                DrawControlSkin(e)
            Case AnalogClock.Themes.Purple
                m_Color = Color.Violet
                m_ColorLight = Color.FromArgb(255, 192, 0, 192)
                m_ColorDark = Color.DarkViolet
                DrawControlSkin(e)
            Case AnalogClock.Themes.Red
                m_Color = Color.Tomato
                m_ColorLight = Color.OrangeRed
                m_ColorDark = Color.Red
                DrawControlSkin(e)
        End Select
    End Sub

#Region "HelperCode"
    ''' <summary>
    ''' Returns a new path the caller owns; it outlines the ellipse that becomes the control's clip
    ''' region.
    ''' </summary>
    Private Function GetRegionPath(ByVal Rect As Rectangle) As GraphicsPath
        Dim p As New GraphicsPath
        p.AddEllipse(Rect)
        Return p
    End Function

    Private Function GetRectangleCenterPoint(ByVal Rect As Rectangle) As Point
        ' Half the size is a Double, and converting it back to Integer rounds half to even: X = 0
        ' and width 125 give 62.5, which becomes 62.
        Return New Point(Rect.X + (Rect.Width / 2), Rect.Y + (Rect.Height / 2))
    End Function

    Private Function GetControlRectangle(ByVal g As Graphics) As Rectangle
        ' Uses the bounds of the elliptical region that DrawControlSkin sets just before this
        ' call, so the result matches the client area.
        Return GetRectangle(Region.GetBounds(g))
    End Function

    Private Function GetRectangle(ByVal rect As RectangleF) As Rectangle
        ' Each Single is converted implicitly to Integer, rounding rather than truncating.
        Return New Rectangle(rect.X, rect.Y, rect.Width, rect.Height)
    End Function

    Private Function GetMaskPath(ByVal rect As Rectangle) As GraphicsPath
        '[GLASS] Returns graphic path for gradient paint (Glass effect)
        Dim path As New GraphicsPath

        Select Case m_Mask
            Case Masks.Circular
                ' Four quarter arcs clockwise from the left point trace a full ellipse inset 5 px
                ' from rect.
                path.AddArc(rect.X + 5, rect.Y + 5, rect.Width - 10, rect.Height - 10, 180, 90)
                path.AddArc(rect.X + 5, rect.Y + 5, rect.Width - 10, rect.Height - 10, 270, 90)
                path.AddArc(rect.X + 5, rect.Y + 5, rect.Width - 10, rect.Height - 10, 0, 90)
                path.AddArc(rect.X + 5, rect.Y + 5, rect.Width - 10, rect.Height - 10, 90, 90)
                path.CloseFigure()
            Case Masks.DiagonalLeft
                ' The lower-right and upper-left quarter arcs, joined by straight chords when the
                ' figure closes, give a band across one diagonal; DiagonalRight uses the other two
                ' quarters.
                path.AddArc(rect.X + 5, rect.Y + 5, rect.Width - 10, rect.Height - 10, 0, 90)
                path.AddArc(rect.X + 5, rect.Y + 5, rect.Width - 10, rect.Height - 10, 180, 90)
                path.CloseFigure()
            Case Masks.MiddleBottom
                Dim ellipseRect As Rectangle
                Dim rectCenterpoint As Point = GetRectangleCenterPoint(rect)
                ellipseRect = Rectangle.FromLTRB(rectCenterpoint.X - rect.Width / 4, rectCenterpoint.Y + rect.Height / 2 - rect.Height / 10, rectCenterpoint.X + rect.Width / 4, rectCenterpoint.Y + rect.Height / 2 - rect.Height / 3)
                path.AddEllipse(ellipseRect)
            Case Masks.MiddleTop
                Dim ellipseRect As Rectangle
                Dim rectCenterpoint As Point = GetRectangleCenterPoint(rect)
                ' For a 170-wide face centred at 100, this gives an ellipse from about 58 to 142
                ' across and 32 to 72 down: half the face wide, near the top.
                ellipseRect = Rectangle.FromLTRB(rectCenterpoint.X - rect.Width / 4, rectCenterpoint.Y - rect.Height / 2 + rect.Height / 10, rectCenterpoint.X + rect.Width / 4, rectCenterpoint.Y - rect.Height / 2 + rect.Height / 3)
                path.AddEllipse(ellipseRect)
            Case Masks.DiagonalRight
                path.AddArc(rect.X + 5, rect.Y + 5, rect.Width - 10, rect.Height - 10, 270, 90)
                path.AddArc(rect.X + 5, rect.Y + 5, rect.Width - 10, rect.Height - 10, 90, 90)
                path.CloseFigure()
            Case Masks.None
                ' A zero-size ellipse gives a path that fills nothing, so no highlight appears.
                path.AddEllipse(0, 0, 0, 0)
        End Select
        Return path
    End Function

    ''' <summary>
    ''' Builds twelve 4 x 4 dots at 30° steps, clockwise from 1 o'clock, on a circle of radius half
    ''' the width minus 5. Because cos 30° equals sin 60°, only sin(30°) and sin(60°) are used for
    ''' both coordinates. The small ±2 and ±3 offsets nudge each dot; for a 170-wide face the radius
    ''' is 80, so the 1 o'clock dot sits at about (cx + 38, cy − 68).
    ''' </summary>
    Private Function GetDotPath(ByVal Rect As Rectangle) As GraphicsPath
        Dim center As Point = GetRectangleCenterPoint(Rect)
        '+++ Draw big dots.
        'Figure out the radius of markers in the circle
        Dim radius As Integer = (Rect.Width / 2) - 5
        Dim incr As Byte = 30
        Dim p As New GraphicsPath
        p.AddEllipse(New Rectangle(center.X + (radius * Math.Sin((incr * Math.PI) / 180)) - 2, center.Y - (radius * Math.Sin((2 * (incr * Math.PI)) / 180)) + 1, 4, 4))
        p.AddEllipse(New Rectangle(center.X + (radius * Math.Sin((2 * (incr * Math.PI)) / 180)) - 2, center.Y - (radius * Math.Sin((incr * Math.PI) / 180)) + 2, 4, 4))
        p.AddEllipse(New Rectangle(center.X + radius - 4, center.Y, 4, 4))
        p.AddEllipse(New Rectangle(center.X + (radius * Math.Sin((2 * (incr * Math.PI)) / 180)) - 2, center.Y + (radius * Math.Sin((incr * Math.PI) / 180)) - 3, 4, 4))
        p.AddEllipse(New Rectangle(center.X + (radius * Math.Sin((incr * Math.PI) / 180)) - 2, center.Y + (radius * Math.Sin((2 * (incr * Math.PI)) / 180)) - 3, 4, 4))
        p.AddEllipse(New Rectangle(center.X, center.Y + radius - 4, 4, 4))
        p.AddEllipse(New Rectangle(center.X - (radius * Math.Sin((incr * Math.PI) / 180)) - 2, center.Y + (radius * Math.Sin((2 * (incr * Math.PI)) / 180)) - 3, 4, 4))
        p.AddEllipse(New Rectangle(center.X - (radius * Math.Sin((2 * (incr * Math.PI)) / 180)) - 2, center.Y + (radius * Math.Sin((incr * Math.PI) / 180)) - 3, 4, 4))
        p.AddEllipse(New Rectangle(center.X - radius, center.Y, 4, 4))
        p.AddEllipse(New Rectangle(center.X - (radius * Math.Sin((2 * (incr * Math.PI)) / 180)) - 2, center.Y - (radius * Math.Sin((incr * Math.PI) / 180)) + 2, 4, 4))
        p.AddEllipse(New Rectangle(center.X - (radius * Math.Sin((incr * Math.PI) / 180)) - 2, center.Y - (radius * Math.Sin((2 * (incr * Math.PI)) / 180)) + 1, 4, 4))
        p.AddEllipse(New Rectangle(center.X, center.Y - radius, 4, 4))
        Return p
    End Function

    Private Function GetImagePath(ByVal Rect As Rectangle) As GraphicsPath
        Dim p As New GraphicsPath
        Dim center As Point = GetRectangleCenterPoint(Rect)
        ' A 30 x 25 ellipse centred across, starting 15 px below the top of Rect.
        Dim ellipseRect As Rectangle = Rectangle.FromLTRB(center.X - 15, center.Y - (Rect.Height / 2) + 15, center.X + 15, center.Y - (Rect.Height / 2) + 40)
        p.AddEllipse(ellipseRect)
        Return p
    End Function

#End Region

#End Region


End Class
