Imports System.Drawing
Imports System.Windows.Forms
Imports BELRITEC.AntiVirus
Imports Xunit

Public Class ControlsTests
    ''' <summary>
    ''' These subclasses exist only to expose the protected CreateParams the control passes to
    ''' window creation.
    ''' </summary>
    Private Class ProbeLabel
        Inherits BELRITEC.AntiVirus.BELRITECTransparentLabel
        Public ReadOnly Property Params As CreateParams
            Get
                Return CreateParams
            End Get
        End Property
    End Class

    Private Class ProbeBar
        Inherits BELRITECVerticalProgressBar
        Public ReadOnly Property Params As CreateParams
            Get
                Return CreateParams
            End Get
        End Property
    End Class

    <Fact>
    Public Sub TransparentLabelCarriesTransparentExStyle()
        Using l As New ProbeLabel()
            ' &H20 is the Win32 WS_EX_TRANSPARENT extended style bit; the And mask isolates it.
            Assert.Equal(&H20, l.Params.ExStyle And &H20)
        End Using
    End Sub

    <Fact>
    Public Sub VerticalProgressBarCarriesVerticalStyle()
        Using b As New ProbeBar()
            ' &H4 is the Win32 PBS_VERTICAL progress bar style bit.
            Assert.Equal(&H4, b.Params.Style And &H4)
        End Using
    End Sub

    ' Counts the pixels of a red-glowing gLabel, on black, that show the glow colour.
    ' With laterText, the label is painted once more after its text changed.
    Private Shared Function GlowPixels(mouseOver As Boolean, Optional laterText As String = Nothing) As Integer
        ' The text is blue on black, so only the red glow can produce strongly red pixels.
        Using l As New gLabel With {.Size = New Size(160, 50), .BackColor = Color.Black, .ForeColor = Color.Blue,
                .Text = "Scan", .Font = New Font(FontFamily.GenericSansSerif, 20), .Glow = 6, .GlowColor = Color.Red,
                .MouseOver = mouseOver, .TextAlign = ContentAlignment.MiddleCenter}, bmp As New Bitmap(160, 50)
            l.DrawToBitmap(bmp, New Rectangle(0, 0, 160, 50))
            ' The second paint covers the first in the same bitmap; with empty laterText, any red
            ' left can only be a glow kept from the first text.
            If laterText IsNot Nothing Then l.Text = laterText : l.DrawToBitmap(bmp, New Rectangle(0, 0, 160, 50))
            Dim n = 0
            For x = 0 To 159
                For y = 0 To 49
                    Dim c = bmp.GetPixel(x, y)
                    ' A pixel counts as glow when R is above 200 and G and B are below 60; blue
                    ' text and black background never pass this test.
                    If c.R > 200 AndAlso c.G < 60 AndAlso c.B < 60 Then n += 1
                Next
            Next
            Return n
        End Using
    End Function

    <Fact>
    Public Sub GlowingLabelPaintsItsGlowColour()
        ' More than 20 red pixels shows a glow was painted; 20 is a margin, not an exact glow
        ' size.
        Assert.True(GlowPixels(False) > 20)
    End Sub

    ' The glow kept between pulse ticks is drawn anew for a new text.
    <Fact>
    Public Sub GlowFollowsTheLabelsNewText()
        ' Repainting with empty text must leave no red at all.
        Assert.Equal(0, GlowPixels(False, ""))
    End Sub

    <Fact>
    Public Sub MouseOverLabelGlowsOnlyWhileHovered()
        ' With MouseOver set and no mouse over the control, the label paints no glow.
        Assert.Equal(0, GlowPixels(True))
    End Sub

    <Fact>
    Public Sub ProcessEventReachesListener()
        Dim got As WMI.Win32.Win32_Process = Nothing
        ' The delegate is invoked directly, so only the handing-through of a Win32_Process is
        ' checked and no WMI query runs; ProcessId is unsigned, hence 42UI.
        Dim handler As WMI.Win32.ProcessEventHandler = Sub(p) got = p
        handler(New WMI.Win32.Win32_Process With {.Name = "mono", .ProcessId = 42})
        Assert.Equal(42UI, got.ProcessId)
    End Sub
End Class
