Imports System.Drawing.Imaging
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test gets a working folder laid out as an installer lays it out, and a Form1 made and
''' shown as the start makes it, with its registry timer stopped. Answer runs a command and
''' answers the windows that it opens, recording what they said.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "WpspTest" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly Downloads As String = Path.Combine(Work, "C:/Program Files/Web Page Scraper Pro/Downloads")
    Protected ReadOnly Converted As String = Path.Combine(Work, "C:/Program Files/Web Page Scraper Pro/Converted")
    Protected ReadOnly Export As String = Path.Combine(Work, "Export")
    Protected ReadOnly Form As Form1
    Private ReadOnly startFolder As String = Environment.CurrentDirectory

    Protected Sub New()
        Directory.CreateDirectory(Downloads)
        Directory.CreateDirectory(Converted)
        Environment.CurrentDirectory = Work
        Form = New Form1
        Form.Timer1.Stop()
        Form.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
            open.Close()
        Next
        Form.Dispose()
        Environment.CurrentDirectory = startFolder
        Directory.Delete(Work, True)
    End Sub

    ''' <summary>
    ''' Runs act; each window it opens is answered: a message or popup with reply, a file dialog
    ''' by opening fileName (Cancel without one), a folder dialog with OK on the folder set in it
    ''' when fileName is given, else with Cancel. Returns what each said, as "title: text".
    ''' </summary>
    Protected Function Answer(ByVal act As Action, Optional ByVal reply As DialogResult = DialogResult.OK, Optional ByVal fileName As String = Nothing) As List(Of String)
        Dim said As New List(Of String)
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Using closer As New Timer With {.Interval = 100}
            AddHandler closer.Tick,
                Sub()
                    For Each window As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso seen.Add(f)).ToList()
                        Dim message = window.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        said.Add(window.Text & ": " & If(message Is Nothing, String.Join(" ", window.Controls.OfType(Of Label).Select(Function(l) l.Text)), message.GetValue(window)))
                        Dim open = window.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Open")
                        If open IsNot Nothing AndAlso fileName IsNot Nothing Then
                            window.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                            open.PerformClick()
                        ElseIf window.GetType().Name = "DialogForm" Then
                            window.Controls.OfType(Of Button).First(Function(b) b.Text = If(fileName Is Nothing, "Cancel", "OK")).PerformClick()
                        Else
                            window.DialogResult = reply
                        End If
                    Next
                End Sub
            closer.Start()
            act()
        End Using
        Return said
    End Function

    Protected Shared Sub Pump(ByVal seconds As Double)
        Dim until = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Protected Function Pictures() As List(Of PictureBox)
        Return Form.FlowLayoutPanel1.Controls.OfType(Of PictureBox).ToList()
    End Function

    ''' <summary>Runs act, choosing the Export folder in the folder dialog that it opens.</summary>
    Protected Function ExportWith(ByVal act As Action) As List(Of String)
        Directory.CreateDirectory(Export)
        Form.FolderBrowserDialog1.SelectedPath = Export
        Return Answer(act, fileName:=Export)
    End Function

    ''' <summary>The names of the files in the Export folder, in order.</summary>
    Protected Function Exported() As String()
        Return Directory.GetFiles(Export).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray()
    End Function

    Protected Shared Function Png(ByVal colour As Color) As Byte()
        Using picture As New Bitmap(40, 30), stream As New MemoryStream
            Using g = Graphics.FromImage(picture)
                g.Clear(colour)
            End Using
            picture.Save(stream, ImageFormat.Png)
            Return stream.ToArray()
        End Using
    End Function

    Protected Shared Function IsGrey(ByVal file As String) As Boolean
        Using picture As New Bitmap(New MemoryStream(IO.File.ReadAllBytes(file)))
            Dim c = picture.GetPixel(0, 0)
            Return c.R = c.G AndAlso c.G = c.B
        End Using
    End Function

    ''' <summary>Puts red pictures under these names in Downloads and shows them with View > Downloaded Images > By type > PNG.</summary>
    Protected Sub ShowDownloads(ByVal ParamArray names As String())
        For Each name In names
            File.WriteAllBytes(Path.Combine(Downloads, name), Png(Color.Red))
        Next
        Answer(Sub() Form.VwDwnldsBytypMenu.SelectedIndex = 3)
    End Sub

    ''' <summary>A real mouse click on target; the pause keeps two clicks from making a double click.</summary>
    Protected Sub ClickOn(ByVal target As Control, Optional ByVal button As Integer = 1)
        Pump(1)
        Dim at = target.PointToScreen(New Point(target.ClientSize.Width \ 2, target.ClientSize.Height \ 2))
        Process.Start("xdotool", $"mousemove {at.X} {at.Y} mousedown {button}").WaitForExit()
        Pump(0.3)
        Process.Start("xdotool", $"mouseup {button}").WaitForExit()
        Pump(0.3)
    End Sub

End Class
