''' <summary>
''' Tests picture selection made with real mouse clicks and with the select menus, plus the hint
''' that the select command shows.
''' </summary>
Public Class SelectTests
    Inherits FormTest

    <Fact>
    Public Sub ClickSelectsAndSecondClickUnselects()
        ShowDownloads("a.png")
        Dim picture = Pictures().Single()
        ' ClickOn sends a real click, so the form's own mouse handlers decide the border.
        ClickOn(picture)
        Assert.Equal(BorderStyle.Fixed3D, picture.BorderStyle)
        ClickOn(picture)
        Assert.Equal(BorderStyle.None, picture.BorderStyle)
        ' Button 3 is the right button. Two right clicks from unselected end selected, so right
        ' clicks do not toggle in pairs the way left clicks do.
        ClickOn(picture, 3)
        ClickOn(picture, 3)
        Assert.Equal(BorderStyle.Fixed3D, picture.BorderStyle)
    End Sub

    <Fact>
    Public Sub SelectAllThenUnselectAll()
        ShowDownloads("a.png", "b.png")
        Form.SlctAlMenu.PerformClick()
        Assert.All(Pictures(), Sub(p) Assert.Equal(BorderStyle.Fixed3D, p.BorderStyle))
        Form.UnSlctlMenu.PerformClick()
        Assert.All(Pictures(), Sub(p) Assert.Equal(BorderStyle.None, p.BorderStyle))
    End Sub

    <Fact>
    Public Sub SelectShowsHintThatClosesItself()
        Dim said = Answer(Sub() Form.SlctMenu.PerformClick())
        Assert.Equal({"Help message: Mouse click on image selects."}, said)
    End Sub
End Class
