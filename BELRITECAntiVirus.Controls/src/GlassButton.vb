Imports System.Windows.Forms

''' <summary>
''' The forms' action button; it sets nothing beyond Button's own members.
''' </summary>
Public Class GlassButton
    Inherits Button
End Class
