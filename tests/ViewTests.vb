''' <summary>
''' Tests the View menus over Downloads and Converted: showing all files, showing one type, showing
''' a file chosen in an open dialog, and the empty-folder message. While paidBox is unchecked,
''' showing a picture rewrites its file grey on disk, which IsGrey checks.
''' </summary>
Public Class ViewTests
    Inherits FormTest

    <Fact>
    Public Sub AllDownloadsShowsTheFilesGreyWhileUnpaid()
        File.WriteAllBytes(Path.Combine(Downloads, "a.png"), Png(Color.Red))
        Dim said = Answer(Sub() Form.VwAlDwnldsMenuItem.PerformClick())
        ' Last is used because the count message is expected after any other window.
        Assert.EndsWith(": 1 images in view.", said.Last())
        Assert.Single(Pictures())
        Assert.True(IsGrey(Path.Combine(Downloads, "a.png")))
    End Sub

    <Fact>
    Public Sub DownloadsByTypeIgnoresTheCaseOfTheExtension()
        File.WriteAllBytes(Path.Combine(Downloads, "PIC.PNG"), Png(Color.Red))
        File.WriteAllBytes(Path.Combine(Downloads, "b.gif"), Png(Color.Red))
        ' Item 3 is the PNG type; PIC.PNG matches despite its upper-case extension, and b.gif does
        ' not.
        Dim said = Answer(Sub() Form.VwDwnldsBytypMenu.SelectedIndex = 3)
        Assert.EndsWith(": 1 images tranferred.", said.Last())
        Assert.Equal("PIC.PNG", Path.GetFileName(CStr(Pictures().Single().Tag)))
    End Sub

    <Fact>
    Public Sub DownloadedImagesDialogOpensInDownloads()
        Dim chosen = Path.Combine(Downloads, "a.png")
        File.WriteAllBytes(chosen, Png(Color.Red))
        Answer(Sub() Form.DwnldImgsMenu.PerformClick(), fileName:=chosen)
        ' The dialog's start folder is the fixed installer path written with backslashes, while
        ' the test files sit under Work's copy of that tree.
        Assert.Equal("C:\Program Files\Web Page Scraper Pro\Downloads\", Form.OpenFileDialog1.InitialDirectory)
        Assert.Equal(chosen, CStr(Pictures().Single().Tag))
    End Sub

    <Fact>
    Public Sub AllConvertedShowsTheFilesGreyWhileUnpaid()
        File.WriteAllBytes(Path.Combine(Converted, "a.png"), Png(Color.Red))
        Dim said = Answer(Sub() Form.VwAlCnvrtdMenu.PerformClick())
        Assert.EndsWith(": 1 images in view.", said.Last())
        Assert.Single(Pictures())
        Assert.True(IsGrey(Path.Combine(Converted, "a.png")))
    End Sub

    <Fact>
    Public Sub EmptyConvertedFolderIsReported()
        Dim said = Answer(Sub() Form.VwAlCnvrtdMenu.PerformClick())
        Assert.EndsWith(": This folder doesn't contain files.", said.Single())
        ' The by-type view reports the empty folder with the same message.
        Assert.EndsWith(": This folder doesn't contain files.", Answer(Sub() Form.VwCnvrtdByTypMenu.SelectedIndex = 3).Single())
    End Sub

    <Fact>
    Public Sub ConvertedByTypeShowsOnlyThatType()
        File.WriteAllBytes(Path.Combine(Converted, "a.png"), Png(Color.Red))
        File.WriteAllBytes(Path.Combine(Converted, "b.gif"), Png(Color.Red))
        Answer(Sub() Form.VwCnvrtdByTypMenu.SelectedIndex = 3)
        ' Only a.png is shown; b.gif is filtered out by type.
        Assert.Equal("a.png", Path.GetFileName(CStr(Pictures().Single().Tag)))
    End Sub

    <Fact>
    Public Sub ConvertedImagesDialogShowsTheChosenFile()
        Dim chosen = Path.Combine(Converted, "a.png")
        File.WriteAllBytes(chosen, Png(Color.Red))
        Answer(Sub() Form.CnvrtedImgsMenu.PerformClick(), fileName:=chosen)
        ' The picture's Tag holds the full path chosen in the dialog.
        Assert.Equal(chosen, CStr(Pictures().Single().Tag))
    End Sub
End Class
