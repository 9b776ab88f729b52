''' <summary>
''' Tests the clipboard, print and wallpaper commands on downloaded pictures. Each test shows two
''' files through ShowDownloads and marks one picture as selected by giving it a Fixed3D border. It
''' then clicks the menu item and checks either the effect or the messages that Answer collects.
''' Clicking SlctAlMenu selects both pictures, which produces the refusals for more than one
''' selection.
''' </summary>
Public Class CaptureTests
    Inherits FormTest

    <Fact>
    Public Sub CopyPutsTheSelectedPictureOnTheClipboard()
        ShowDownloads("a.png", "b.png")
        ' Index 1 is the second picture. A Fixed3D border is what marks it as selected.
        Pictures()(1).BorderStyle = BorderStyle.Fixed3D
        Clipboard.Clear()
        Assert.False(Clipboard.ContainsImage())
        Form.ClpbrdCpyMenuItem.PerformClick()
        Assert.True(Clipboard.ContainsImage())
    End Sub

    <Fact>
    Public Sub CopyWantsExactlyOneSelectedPicture()
        ShowDownloads("a.png", "b.png")
        Assert.EndsWith(": You must click on the image you wish to convert to select them first!", Answer(Sub() Form.ClpbrdCpyMenuItem.PerformClick()).Single())
        Form.SlctAlMenu.PerformClick()
        Assert.EndsWith(": Only one image can be copied to the clipboard at a time!", Answer(Sub() Form.ClpbrdCpyMenuItem.PerformClick()).Single())
    End Sub

    <Fact>
    Public Sub PrintSendsTheSelectedPictureToTheDefaultPrinterAndRefusesTwo()
        Dim printed = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Directory.CreateDirectory(printed)
        Dim before = Directory.GetFiles(printed)
        ShowDownloads("a.png", "b.png")
        Pictures()(1).BorderStyle = BorderStyle.Fixed3D
        Assert.Empty(Answer(Sub() Form.PrntSlctdImgMenu.PerformClick()))
        Dim waited = 0
        ' Polls up to 300 times at 0.1 seconds each, which allows about 30 seconds for the printed
        ' page to appear in HOME/PDF.
        While Directory.GetFiles(printed).Except(before).Count() = 0 AndAlso waited < 300
            Pump(0.1)
            waited += 1
        End While
        Dim page = Directory.GetFiles(printed).Except(before).Single()
        Pump(1)
        Assert.Contains("/Image", File.ReadAllText(page))
        File.Delete(page)
        Form.SlctAlMenu.PerformClick()
        ' The last job number is taken before the refused print; if it is unchanged afterwards, no
        ' job was queued.
        Dim jobs = LastPrintJob()
        Assert.EndsWith(": Please select only one picture for printing at a time.", Answer(Sub() Form.PrntSlctdImgMenu.PerformClick()).Single())
        Assert.Equal(jobs, LastPrintJob())
    End Sub

    ''' <summary>The number of the last print job that CUPS knows, done or not.</summary>
    Private Shared Function LastPrintJob() As Integer
        Using lpstat = Process.Start(New ProcessStartInfo("lpstat", "-W all -o") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ' Takes the first field of each output line and the number after its last hyphen, so
            ' "PDF-42 user ..." gives 42. DefaultIfEmpty makes the result 0 when there are no
            ' jobs.
            Return lpstat.StandardOutput.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(line) CInt(line.Split(" "c)(0).Split("-"c).Last())).DefaultIfEmpty().Max()
        End Using
    End Function

    <Fact>
    Public Sub SetAsWallpaperRecordsTheSelectedFile()
        Dim record = Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".wallpaper")
        ShowDownloads("a.png", "b.png")
        Pictures()(1).BorderStyle = BorderStyle.Fixed3D
        File.Delete(record)
        Assert.Empty(Answer(Sub() Form.stwllpprMenuItem.PerformClick()))
        ' The record must hold the selected picture's Tag, with the trailing line break trimmed.
        Assert.Equal(CStr(Pictures()(1).Tag), File.ReadAllText(record).TrimEnd())
        File.Delete(record)
        Form.SlctAlMenu.PerformClick()
        Assert.All(Answer(Sub() Form.stwllpprMenuItem.PerformClick()), Sub(said) Assert.EndsWith(": Please select only one picture.", said))
        File.Delete(record)
    End Sub
End Class
