''' <summary>
''' Tests the jobs run from the picture menus and the right-click menu: clearing, converting,
''' deleting, exporting, selecting and copying. Pictures are selected by setting their BorderStyle
''' to Fixed3D, and results are checked both in the panel and in the Downloads, Converted and Export
''' folders.
''' </summary>
Public Class PictureJobsTests
    Inherits FormTest

    ''' <summary>Shows a picture named "c.jpeg" from Downloads with View > Downloaded Images.</summary>
    Private Sub ShowJpeg()
        ' The .jpeg name gives the convert tests a third file under another extension, even though
        ' the bytes are PNG.
        Dim jpeg = Path.Combine(Downloads, "c.jpeg")
        File.WriteAllBytes(jpeg, Png(Color.Red))
        ' Passing fileName makes Answer type this full path into the open dialog and click Open.
        Answer(Sub() Form.DwnldImgsMenu.PerformClick(), fileName:=jpeg)
    End Sub

    <Fact>
    Public Sub ClearAllLeavesTheFiles()
        ShowDownloads("a.png", "b.png")
        Dim said = Answer(Sub() Form.ClrAlMenu.PerformClick())
        Assert.Equal({"Operation complete: ALL images cleared away from present view."}, said)
        Assert.Empty(Pictures())
        ' Clearing empties the view only, so both files stay on disk.
        Assert.Equal(2, Directory.GetFiles(Downloads).Length)
    End Sub

    <Fact>
    Public Sub ClearSelectedKeepsTheOthers()
        ShowDownloads("a.png", "b.png")
        ' Pictures builds a new list on each call, but the controls are the same objects, so the
        ' later Equal compares the kept control itself.
        Dim kept = Pictures()(1)
        Pictures()(0).BorderStyle = BorderStyle.Fixed3D
        Answer(Sub() Form.ClrSlctdMenuI.PerformClick())
        Assert.Equal({kept}, Pictures())
    End Sub

    <Fact>
    Public Sub ConvertSelectedSavesInConvertedAndRefusesAnExistingTarget()
        ShowDownloads("a.png", "b.png")
        ShowJpeg()
        Pictures()(0).BorderStyle = BorderStyle.Fixed3D
        Pictures()(2).BorderStyle = BorderStyle.Fixed3D
        ' Choosing an item in the convert box starts the conversion, and item 1 is expected to
        ' produce GIF files.
        Dim said = Answer(Sub() Form.CnvrtComboBox.SelectedIndex = 1)
        Assert.Equal({"Operation Completed: Conversion complete!"}, said)
        ' Only the selected a.png and c.jpeg are converted, each keeping its base name under the
        ' new extension.
        Assert.Equal({"a.gif", "c.gif"}, Directory.GetFiles(Converted).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
        Using saved = Image.FromFile(Path.Combine(Converted, "a.gif"))
            ' RawFormat shows the file is really GIF-encoded, not just renamed.
            Assert.Equal(Imaging.ImageFormat.Gif, saved.RawFormat)
        End Using
        ' The second run at item 1 targets a.gif and c.gif, which already exist, so it must be
        ' refused. Said also holds the messages from the run at item 3, which is why Contains is
        ' used rather than Equal.
        said = Answer(Sub() Form.CnvrtComboBox.SelectedIndex = 3)
        Form.CnvrtComboBox.SelectedIndex = -1
        said.AddRange(Answer(Sub() Form.CnvrtComboBox.SelectedIndex = 1))
        Assert.Contains(said, Function(s) s.EndsWith(": File already exists!"))
    End Sub

    <Fact>
    Public Sub ConvertAllTakesSelectedPicturesToo()
        ShowDownloads("a.png", "b.png")
        ShowJpeg()
        Pictures()(0).BorderStyle = BorderStyle.Fixed3D
        ' Convert All takes the unselected pictures and the selected one alike.
        Answer(Sub() Form.CnvrtAlComboBox.SelectedIndex = 0)
        Assert.Equal({"a.bmp", "b.bmp", "c.bmp"}, Directory.GetFiles(Converted).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
    End Sub

    <Fact>
    Public Sub DeleteSelectedRemovesPictureAndFile()
        ShowDownloads("a.png", "b.png")
        Pictures()(0).BorderStyle = BorderStyle.Fixed3D
        ' This is called without Answer, so any modal window it opened would block the test.
        Form.DltSlctdMenuItem.PerformClick()
        Assert.Single(Pictures())
        Assert.Equal({"b.png"}, Directory.GetFiles(Downloads).Select(Function(f) Path.GetFileName(f)))
    End Sub

    <Fact>
    Public Sub DeleteAllRemovesEveryPictureAndFile()
        ShowDownloads("a.png", "b.png")
        Form.DltAlMenuitem.PerformClick()
        Assert.Empty(Pictures())
        Assert.Empty(Directory.GetFiles(Downloads))
    End Sub

    <Fact>
    Public Sub ExportSelectedCopiesIntoTheChosenFolderAndNothingWhenCancelled()
        ' The file is named A.png but is expected in Export as a.png, so the exported name is
        ' lowercased.
        ShowDownloads("A.png", "b.png")
        Pictures()(0).BorderStyle = BorderStyle.Fixed3D
        Dim said = ExportWith(Sub() Form.xprslctdMenu.PerformClick())
        ' The message ends with the Export folder followed by a backslash.
        Assert.Equal("Copy complete!: Finished copying selected files to:" & vbCr & Export & "\", said.Last())
        Assert.Equal({"a.png"}, Exported())
        File.Delete(Path.Combine(Export, "a.png"))
        ' Without fileName, Answer cancels the folder dialog, and nothing may be copied.
        Answer(Sub() Form.xprslctdMenu.PerformClick())
        Assert.Empty(Exported())
    End Sub

    <Fact>
    Public Sub RightClickExportAllCopiesEveryPicture()
        ShowDownloads("a.png", "b.png")
        ExportWith(Sub() Form.EprtAlMwseMenuItem1.PerformClick())
        Assert.Equal({"a.png", "b.png"}, Exported())
        ' After export all, no picture is left selected.
        Assert.All(Pictures(), Sub(p) Assert.Equal(BorderStyle.None, p.BorderStyle))
    End Sub

    <Fact>
    Public Sub RightClickClearSelectedKeepsTheOthers()
        ShowDownloads("a.png", "b.png")
        Dim kept = Pictures()(1)
        Pictures()(0).BorderStyle = BorderStyle.Fixed3D
        Form.ClrSlctdMwsMenu.PerformClick()
        Assert.Equal({kept}, Pictures())
    End Sub

    <Fact>
    Public Sub RightClickMenuCopiesSelectsUnselectsAndClears()
        ShowDownloads("a.png", "b.png")
        Form.SelctAlMwsMenu.PerformClick()
        Assert.All(Pictures(), Sub(p) Assert.Equal(BorderStyle.Fixed3D, p.BorderStyle))
        ' With both pictures selected, copying is refused with a single message.
        Assert.EndsWith(": Only one image can be copied to the clipboard at a time!", Answer(Sub() Form.CpyMwsMenu.PerformClick()).Single())
        Form.unSlctAlMwsMenu.PerformClick()
        Assert.All(Pictures(), Sub(p) Assert.Equal(BorderStyle.None, p.BorderStyle))
        Answer(Sub() Form.ClrAlMwsMenu.PerformClick())
        Assert.Empty(Pictures())
    End Sub
End Class
