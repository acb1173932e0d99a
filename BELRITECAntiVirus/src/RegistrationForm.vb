''' <summary>
''' Dialog that gathers a license code, name and order ID, stores each through the manager's
''' EncryptString into settings, and closes with OK only if ActivateProduct accepts the stored code.
''' Once the code box has been validated, a non-blank code is checked against the name, order ID and
''' machine ID, and the result shows through the error provider. The other buttons cancel or open
''' web pages.
''' </summary>
Friend NotInheritable Class RegistrationForm

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        My.Settings.RegCode = AppContext.MainManager.EncryptString(Me.LicenseCodeTextBox.Text)
        My.Settings.RegName = AppContext.MainManager.EncryptString(Me.LicenseNameTextBox.Text)
        My.Settings.OrderID = AppContext.MainManager.EncryptString(Me.OrderIDTextBox.Text.TrimEnd(" "c))

        ' The stored, encrypted code is passed here. On failure the dialog stays open and the
        ' settings keep the new entries.
        If AppContext.MainManager.ActivateProduct(My.Settings.RegCode) = True Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If


    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Close the form.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub ValidateLicenseCodeTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles LicenseCodeTextBox.Validated



        ' A blank or whitespace-only code clears any earlier error instead of being validated, but
        ' the untrimmed text is what gets validated.
        If Trim(LicenseCodeTextBox.Text).Length > 0 Then
            If AppContext.MainManager.ValidateLicense(LicenseCodeTextBox.Text, LicenseNameTextBox.Text, OrderIDTextBox.Text.TrimEnd(" "c), AppContext.MainManager.GetMachineID) = True Then
                ErrorProvider1.Clear()
            Else
                ErrorProvider1.SetError(LicenseCodeTextBox, "Invalid Code")
            End If
        Else
            ErrorProvider1.Clear()
        End If

    End Sub

    Private Sub PurchaseOnlineButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseOnlineButton.Click
        ' Open the purchasing page on the web.

        Process.Start(AppContext.MainManager.GetPurchaseURL())
    End Sub

    Private Sub HelpLinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles HelpLinkLabel.LinkClicked
        ' Open the help page.

        Process.Start(AppContext.MainManager.GetHelpURL())
    End Sub

End Class
