Imports System.Drawing
Imports System.Windows.Forms
Imports BELRITEC.AntiVirus

' A window holding one of each control of the library.
Module ControlsDemo
    Sub Main()
        ' The 320 by 200 client area holds every control without overlap: the gLabel spans x 10 to
        ' 240 and y 10 to 70, the transparent label y 90 to 110, the button y 130 to 160, and the
        ' progress bar sits at the right edge, x 270 to 294 and y 10 to 180.
        Dim f As New Form With {.Text = "Controls", .ClientSize = New Size(320, 200), .BackColor = Color.SteelBlue}
        f.Controls.Add(New gLabel With {.Text = "gLabel", .Bounds = New Rectangle(10, 10, 230, 60), .BackColor = Color.DimGray,
            .Font = New Font(FontFamily.GenericSansSerif, 24, FontStyle.Bold), .TextAlign = ContentAlignment.MiddleCenter,
            .FillType = gLabel.eFillType.Linear, .FillTypeLinear = Drawing2D.LinearGradientMode.Vertical, .BorderWidth = 1,
            .Glow = 8, .GlowColor = Color.Gold, .Pulse = True, .ForeColorBlend = New cBlendItems With {
            .iColor = {Color.AliceBlue, Color.RoyalBlue, Color.Navy}, .iPoint = {0, 0.5F, 1}}})
        f.Controls.Add(New BELRITECTransparentLabel With {.Text = "Transparent label", .ForeColor = Color.White, .Bounds = New Rectangle(10, 90, 200, 20)})
        f.Controls.Add(New GlassButton With {.Text = "GlassButton", .Bounds = New Rectangle(10, 130, 120, 30)})
        f.Controls.Add(New BELRITECVerticalProgressBar With {.Value = 30, .Bounds = New Rectangle(270, 10, 24, 170)})
        ' Application.Run shows the form and blocks until it is closed.
        Application.Run(f)
    End Sub
End Module
