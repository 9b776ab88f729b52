Imports Microsoft.Win32

''' <summary>
''' Tests start-up and form-level commands. These cover the first-run folder and the registration
''' prompt, and storing an unlock key in the current user's registry that the timer then reads. They
''' also cover taking an address from a list of open windows, clearing the address, exit, about and
''' help. The registry tests delete the key so that each one starts without it.
''' </summary>
Public Class StartTests
    Inherits FormTest

    Private Const KeyPath As String = "SOFTWARE\\Web Page Scraper Pro\\TheUserIs"

    <Fact>
    Public Sub StartMakesDownloadsAndAsksToContinueUnregistered()
        ' False means that deleting a key which is not there raises no error.
        Registry.CurrentUser.DeleteSubKey(KeyPath, False)
        ' Removing the C: tree forces the new Form1 to create Downloads itself.
        Directory.Delete(Path.Combine(Work, "C:"), True)
        Dim said = Answer(Sub()
                              ' A second Form1 is made inside act so that its start-up prompt is
                              ' answered. Its timer is not stopped, and Pump gives it three
                              ' seconds to run, while the Yes reply continues unregistered.
                              Using started As New Form1
                                  started.Show()
                                  Pump(3)
                              End Using
                          End Sub, DialogResult.Yes)
        Assert.True(Directory.Exists(Downloads))
        Assert.Equal({"Continue Unregistered?: No program key found! Are you sure you want to" & vbCr & "continue unregistered? You can register online instantly."}, said)
    End Sub

    <Fact>
    Public Sub UnlockStoresKeyThatTheNextStartChecksWithTheVendor()
        Form.UnlckMenuItem.PerformClick()
        ' The unlock window opened without blocking, so it is found among the open forms.
        Dim unlock = Application.OpenForms.OfType(Of secure1).Single()
        unlock.KeyTextBox.Text = "K-42"
        unlock.SaveKeyButton.PerformClick()
        Try
            Assert.True(unlock.IsDisposed)
            Using key = Registry.CurrentUser.OpenSubKey(KeyPath)
                Assert.Equal("K-42", key.GetValue("091trh7wq3z"))
            End Using
            Dim said = Answer(Sub()
                                  ' Restarting the stopped timer runs the registry check, and with
                                  ' a key stored no window is expected.
                                  Form.Timer1.Start()
                                  Pump(3)
                              End Sub)
            Assert.Empty(said)
            Assert.Equal("K-42.txt", Form.localregval.Text)
            Assert.Equal(CheckState.Unchecked, Form.paidBox.CheckState)
        Finally
            Registry.CurrentUser.DeleteSubKey(KeyPath, False)
        End Try
    End Sub

    <Fact>
    Public Sub BlueArrowTakesTheAddressOfAnOpenBrowserWindow()
        Dim windows = Path.Combine(Work, "windows.txt")
        File.WriteAllLines(windows, {"file:///home/page.html", "", "http://localhost/page.html"})
        ' SHELLWINDOWS names a file of window addresses. The file: line and the blank line are
        ' passed over, and the http address is the one taken.
        Environment.SetEnvironmentVariable("SHELLWINDOWS", windows)
        Try
            Form.FrwrdButton.PerformClick()
        Finally
            ' The variable is cleared in Finally so that later tests do not see it.
            Environment.SetEnvironmentVariable("SHELLWINDOWS", Nothing)
        End Try
        Assert.Equal("http://localhost/page.html", Form.addressTextBox.Text)
    End Sub

    <Fact>
    Public Sub ButtonLeftOfTheAddressEmptiesIt()
        Form.addressTextBox.Text = "http://localhost/page.html"
        Form.clrtxtButton.PerformClick()
        Assert.Equal("", Form.addressTextBox.Text)
    End Sub

    <Fact>
    Public Sub ExitAsksFirst()
        ' Replying No must leave the form open.
        Dim said = Answer(Sub() Form.xitMenuItem.PerformClick(), DialogResult.No)
        Assert.Equal({"Exit Now?: Do you want to exit now?"}, said)
        Assert.True(Form.Visible)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramNameAndHelpOpensItsWindow()
        Dim said = Answer(Sub() Form.AboutMenuItem.PerformClick())
        Assert.EndsWith(": Web Page Scraper Pro", said.Single())
        Form.HlpMenuItem.PerformClick()
        Assert.True(Application.OpenForms.OfType(Of zHelp).Single().Visible)
    End Sub
End Class
