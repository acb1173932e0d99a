Imports System.Windows.Forms
Imports Xunit

Public Class ControlsTests
    Private Class ProbeLabel
        Inherits BELRITEC.AntiVirus.BELRITECTransparentLabel
        Public ReadOnly Property Params As CreateParams
            Get
                Return CreateParams
            End Get
        End Property
    End Class

    <Fact>
    Public Sub TransparentLabelCarriesTransparentExStyle()
        Using l As New ProbeLabel()
            Assert.Equal(&H20, l.Params.ExStyle And &H20)
        End Using
    End Sub
End Class
