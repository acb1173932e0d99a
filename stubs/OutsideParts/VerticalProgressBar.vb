' Stands in for the outside VerticalProgressBar control: a progress bar that fills upward.
Imports System.Drawing
Imports System.Windows.Forms

Namespace VerticalProgressBar

    Public Enum BorderStyles
        None
        FixedSingle
    End Enum

    Public Enum Styles
        Native
    End Enum

    Public Class VerticalProgressBar
        Inherits Control

        Private _value As Integer
        Public Property Minimum As Integer
        Public Property Maximum As Integer = 100
        Public Property Color As Color = Color.Blue
        Public Property BorderStyle As BorderStyles
        Public Property Style As Styles
        Public Property [Step] As Integer = 10

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property Value As Integer
            Get
                Return _value
            End Get
            Set(ByVal v As Integer)
                _value = v
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim part = If(Maximum > Minimum, Math.Min(1.0, Math.Max(0.0, (_value - Minimum) / (Maximum - Minimum))), 0.0)
            Dim h = CInt(ClientSize.Height * part)
            Using b As New SolidBrush(Color)
                e.Graphics.FillRectangle(b, 0, ClientSize.Height - h, ClientSize.Width, h)
            End Using
            If BorderStyle = BorderStyles.FixedSingle Then ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub
    End Class

End Namespace
