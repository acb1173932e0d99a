''' <summary>
''' Fills this dialog when it loads with assembly metadata, a resource text chosen by the
''' application's edition, and any registration string. The OK button closes the form.
''' </summary>
Public NotInheritable Class AboutBox

    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the title of the form.

        Dim applicationTitle As String
        ' When the assembly has no title, the assembly name stands in without its extension, so
        ' "Tool.Core" would give "Tool".
        If My.Application.Info.Title <> "" Then
            applicationTitle = My.Application.Info.Title
        Else
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        ' The title is substituted into the localized resource format string, and the version is
        ' formatted the same way.
        Me.Text = String.Format(My.Resources.acercadeTitulo, applicationTitle)
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format(My.Resources.acercadeVersion, My.Application.Info.Version.ToString)

        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.TextBoxDescription.Text = My.Application.Info.Description

        ' An edition value not listed here leaves the label's designer text in place.
        Select Case My.Application.Edicion
            Case TipoEdicion.Trial
                Edition.Text = My.Resources.soloListas
            Case TipoEdicion.Demo
                Edition.Text = My.Resources.soloHistorial
            Case TipoEdicion.Standar
                Edition.Text = My.Resources.versTexto2
            Case TipoEdicion.Business
                Edition.Text = My.Resources.versTexto3
            Case TipoEdicion.CCM
                Edition.Text = My.Resources.versTexto4
            Case TipoEdicion.Metanoia
                Edition.Text = My.Resources.versTexto5
            Case TipoEdicion.Hermes
                Edition.Text = My.Resources.versTexto6
        End Select

        ' Nothing or an empty string compares as not greater than String.Empty, so the description
        ' gains the extra lines only for a non-empty registration value.
        If My.Application.Registro > String.Empty Then
            TextBoxDescription.Text = TextBoxDescription.Text & vbCrLf & vbCrLf & "Registro " & My.Application.Registro
        End If
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

    Private Sub TableLayoutPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TableLayoutPanel.Paint

    End Sub
End Class
