Imports Microsoft.Win32

''' <summary>
''' Help > Unlock: the program key window. The key typed here is stored where checkforuser reads
''' it at the next start, and remotelookup checks it with the vendor then; this window makes,
''' accepts or checks no key itself.
''' </summary>
Public Class secure1
    Inherits System.Windows.Forms.Form

    Friend WithEvents KeyTextBox As New TextBox
    Friend WithEvents SaveKeyButton As New Button

    Public Sub New()
        Text = "Unlock Web Page Scraper Pro"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(320, 90)
        Controls.Add(New Label With {.Text = "Program key:", .Location = New Point(12, 15), .AutoSize = True})
        KeyTextBox.SetBounds(100, 12, 208, 20)
        SaveKeyButton.SetBounds(233, 50, 75, 25)
        SaveKeyButton.Text = "Unlock"
        Controls.Add(KeyTextBox)
        Controls.Add(SaveKeyButton)
        AcceptButton = SaveKeyButton
    End Sub

    Private Sub SaveKeyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveKeyButton.Click
        Using RegKey As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\\Web Page Scraper Pro\\TheUserIs")
            RegKey.SetValue("091trh7wq3z", KeyTextBox.Text.Trim)
        End Using
        Close()
    End Sub

End Class
