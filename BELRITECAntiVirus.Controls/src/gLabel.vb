Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D

''' <summary>
''' Colours stops of a gradient: iColor(i) stands at iPoint(i), from 0 to 1.
''' </summary>
Public Class cBlendItems
    ''' <summary>
    ''' OnPaint passes these as a ColorBlend's Colors and Positions, so both arrays need the same
    ''' length, with positions running from 0 to 1.
    ''' </summary>
    Public Property iColor As Color()
    Public Property iPoint As Single()
End Class

''' <summary>
''' Label that paints its text in a colour blend with a (pulsing) glow, on a solid or linear fill.
''' </summary>
Public Class gLabel
    Inherits Label

    ''' <summary>
    ''' Solid adds no fill in OnPaint and leaves the background painted before it; only Linear
    ''' paints a gradient.
    ''' </summary>
    Public Enum eFillType
        Solid
        Linear
    End Enum

    Private WithEvents pulseTimer As New Timer With {.Interval = 50}
    Private intensity As Integer = 255, fading As Boolean, hovered As Boolean
    ''' <summary>
    ''' Holds one glow bitmap per intensity value, and each is valid only for the inputs held in
    ''' glowKey.
    ''' </summary>
    Private glowImages As New Dictionary(Of Integer, Bitmap), glowKey As Object

    Public Property FillType As eFillType
    Public Property FillTypeLinear As LinearGradientMode
    Public Property ForeColorBlend As cBlendItems
    Public Property BorderWidth As Single
    Public Property Glow As Integer
    Public Property GlowColor As Color = Color.White
    ' Glow shows only while the pointer is over the label.
    Public Property MouseOver As Boolean
    ' Glow intensity steps per tick of the pulse.
    Public Property PulseSpeed As Integer = 10

    ''' <summary>
    ''' Setting Pulse either way resets intensity to 255, so a restarted pulse begins at full glow.
    ''' </summary>
    Public Property Pulse As Boolean
        Get
            Return pulseTimer.Enabled
        End Get
        Set(value As Boolean)
            pulseTimer.Enabled = value
            intensity = 255
        End Set
    End Property

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    ''' <summary>
    ''' With PulseSpeed 10 from 255, the first tick reaches 265, which turns fading on and clamps
    ''' back to 255. The value then falls 245 … 45, and 35 turns fading off and clamps to 40. It
    ''' then climbs 50 … 250 and repeats. That cycle visits 44 intensities, so up to 44 glow bitmaps
    ''' are cached.
    ''' </summary>
    Private Sub pulseTimer_Tick(sender As Object, e As EventArgs) Handles pulseTimer.Tick
        intensity += If(fading, -PulseSpeed, PulseSpeed)
        If intensity >= 255 OrElse intensity <= 40 Then fading = intensity >= 255
        intensity = Math.Max(40, Math.Min(255, intensity))
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        hovered = True
        Invalidate()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        hovered = False
        Invalidate()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim g = e.Graphics, r = ClientRectangle
        ' A zero width or height would make the gradient brush and the glow bitmap throw.
        If r.Width < 1 OrElse r.Height < 1 Then Return
        g.SmoothingMode = SmoothingMode.AntiAlias
        If FillType = eFillType.Linear Then
            Using b As New LinearGradientBrush(r, ControlPaint.Light(BackColor), BackColor, FillTypeLinear)
                g.FillRectangle(b, r)
            End Using
        End If
        ' ContentAlignment is a bit flag, one per cell: 0x1, 0x2, 0x4 for the top row, 0x10 to
        ' 0x40 for the middle and 0x100 to 0x400 for the bottom. &H111 marks the left column and
        ' &H222 the centre, so MiddleRight (0x40) gives Far and Center.
        Dim a = CInt(TextAlign)
        Using sf As New StringFormat, path As New GraphicsPath
            sf.Alignment = If((a And &H111) <> 0, StringAlignment.Near, If((a And &H222) <> 0, StringAlignment.Center, StringAlignment.Far))
            sf.LineAlignment = If(a < &H10, StringAlignment.Near, If(a < &H100, StringAlignment.Center, StringAlignment.Far))
            ' The em size is given in pixels here, so 9 pt at 96 dpi gives 12.
            path.AddString(Text, Font.FontFamily, Font.Style, g.DpiY * Font.SizeInPoints / 72, r, sf)
            If Glow > 0 AndAlso (Not MouseOver OrElse hovered) Then
                ' The glow of each pulse intensity is drawn once, and kept while what shapes it stays as it was.
                Dim key = Tuple.Create(r.Size, Text, Font, TextAlign, Glow, GlowColor), glowImage As Bitmap = Nothing
                ' Tuple.Equals compares item by item, so a change to any of these drops every
                ' cached bitmap. On the first paint glowKey is Nothing and never matches.
                If Not key.Equals(glowKey) Then
                    For Each b In glowImages.Values : b.Dispose() : Next
                    glowImages.Clear()
                    glowKey = key
                End If
                If Not glowImages.TryGetValue(intensity, glowImage) Then
                    glowImage = New Bitmap(r.Width, r.Height)
                    Using gi = Graphics.FromImage(glowImage)
                        gi.SmoothingMode = SmoothingMode.AntiAlias
                        ' Widest, faintest pen first; the innermost ring takes the full glow colour.
                        For w = Glow To 1 Step -1
                            ' Alpha rises as the pen narrows, in integer steps. With Glow 4 and
                            ' intensity 200, widths 4, 3, 2 and 1 get alpha 50, 100, 150 and 200.
                            Using p As New Pen(Color.FromArgb(intensity * (Glow - w + 1) \ Glow, GlowColor), w)
                                p.LineJoin = LineJoin.Round
                                gi.DrawPath(p, path)
                            End Using
                        Next
                    End Using
                    glowImages(intensity) = glowImage
                End If
                g.DrawImage(glowImage, r)
            End If
            ' With no ForeColorBlend, or fewer than two colours, the text falls back to a plain
            ' ForeColor brush.
            Dim c = ForeColorBlend?.iColor
            Using b As Brush = If(c Is Nothing OrElse c.Length < 2, New SolidBrush(ForeColor),
                    New LinearGradientBrush(r, c(0), c(c.Length - 1), FillTypeLinear) With {
                    .InterpolationColors = New ColorBlend With {.Colors = c, .Positions = ForeColorBlend.iPoint}})
                g.FillPath(b, path)
            End Using
        End Using
        If BorderWidth > 0 Then
            Using p As New Pen(ForeColor, BorderWidth) With {.Alignment = PenAlignment.Inset}
                g.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
            End Using
        End If
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' After Then on one line, every colon-joined statement belongs to the If, so the timer and
        ' bitmaps are released only when disposing.
        If disposing Then pulseTimer.Dispose() : For Each b In glowImages.Values : b.Dispose() : Next
        MyBase.Dispose(disposing)
    End Sub
End Class
