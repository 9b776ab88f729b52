Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Tests the command that grabs a web page's images. Each test that downloads first serves a small
''' page and its red pictures over loopback HTTP, then points the form's address box at that page.
''' It then checks the messages shown, the pictures in the panel, the files written to Downloads,
''' and the single temporary file listed in tmpfleListBox. The tests delete that temporary file
''' themselves.
''' </summary>
Public Class PageImagesTests
    Inherits FormTest

    ''' <summary>Serves a page with a relative, a "/"-rooted and a "?" picture from 127.0.0.1 while act runs.</summary>
    Private Sub WithPage(ByVal act As Action)
        ' Binding to port 0 lets the system pick a free port, which is read back, and the probe is
        ' stopped so HttpListener can take that port.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Using server As New HttpListener
            server.Prefixes.Add($"http://127.0.0.1:{port}/")
            server.Start()
            ' GetContext blocks, so serving runs on a background thread, leaving the test thread
            ' free to pump the form and Answer's timer.
            Dim serving As New Threading.Thread(
                Sub()
                    ' When Using disposes the listener, GetContext throws; the filter swallows
                    ' only that case, so an error while still listening is not hidden.
                    Try
                        While server.IsListening
                            Dim context = server.GetContext()
                            ' Only /site/index.html returns HTML; every other path, whether a.png,
                            ' /img/B.png or c.png?v=2, gets the same red PNG.
                            Dim body = If(context.Request.Url.AbsolutePath = "/site/index.html",
                                          Text.Encoding.UTF8.GetBytes("<html><body><img src=""a.png""><img src=""/img/B.png""><img src=""c.png?v=2""></body></html>"),
                                          Png(Color.Red))
                            context.Response.OutputStream.Write(body, 0, body.Length)
                            context.Response.Close()
                        End While
                    Catch ex As Exception When Not server.IsListening
                    End Try
                End Sub) With {.IsBackground = True}
            serving.Start()
            Form.addressTextBox.Text = $"http://127.0.0.1:{port}/site/index.html"
            act()
        End Using
    End Sub

    <Fact>
    Public Sub PageImagesSavesGreyCopiesInDownloadsAndShowsThem()
        Dim said As List(Of String) = Nothing
        ' Answer runs inside WithPage so that the server is still up while the command downloads.
        WithPage(Sub() said = Answer(Sub() Form.GrbPagImgsMenuItem.PerformClick()))
        Assert.Equal({"Downloading...: Download time will vary by image count. Stand by please."}, said)
        ' One picture is expected for each of the three img tags.
        Assert.Equal(3, Pictures().Count)
        Dim tempFile = CStr(Form.tmpfleListBox.Items.Cast(Of Object).Single())
        Try
            Assert.True(IsGrey(Path.Combine(Downloads, "a.png")))
            ' The rooted /img/B.png lands directly in Downloads under its own name, with its case
            ' kept.
            Assert.True(IsGrey(Path.Combine(Downloads, "B.png")))
            Assert.True(IsGrey(tempFile))
        Finally
            File.Delete(tempFile)
        End Try
    End Sub

    <Fact>
    Public Sub PaidProgramKeepsTheColours()
        Form.paidBox.Checked = True
        WithPage(Sub() Answer(Sub() Form.GrbPagImgsMenuItem.PerformClick()))
        ' The temporary file is deleted before the assert, so a failing assert cannot leave it
        ' behind.
        File.Delete(CStr(Form.tmpfleListBox.Items(0)))
        Assert.False(IsGrey(Path.Combine(Downloads, "a.png")))
    End Sub

    <Fact>
    Public Sub EmptyAddressIsRefused()
        Form.addressTextBox.Text = ""
        Dim said = Answer(Sub() Form.GrbPagImgsMenuItem.PerformClick())
        ' EndsWith skips the window title, and the expected text includes the vbCr line break.
        Assert.EndsWith(": You must open Internet Explorer first." & vbCr & "Then click the right arrow to enter link.", said.Single())
        Assert.Empty(Pictures())
    End Sub

    <Fact>
    Public Sub ExportSelectedCopiesATempPictureAsJpg()
        WithPage(Sub() Answer(Sub() Form.GrbPagImgsMenuItem.PerformClick()))
        Dim tempFile = CStr(Form.tmpfleListBox.Items(0))
        Try
            ' A Fixed3D border is how a picture is marked as selected, and Tag holds the picture's
            ' file path.
            Pictures().Single(Function(p) CStr(p.Tag) = tempFile).BorderStyle = BorderStyle.Fixed3D
            ExportWith(Sub() Form.xprslctdMenu.PerformClick())
            Assert.Equal({Path.GetFileNameWithoutExtension(tempFile) & ".jpg"}, Exported())
        Finally
            File.Delete(tempFile)
        End Try
    End Sub
End Class
