''' <summary>
''' Help > Help: a short read-only text on how the menus are used.
''' </summary>
Public Class zHelp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a window whose only control is a read-only, multiline text box that fills it and
    ''' scrolls vertically. It has no handlers, so it only displays text.
    ''' </summary>
    Public Sub New()
        Text = "Web Page Scraper Pro Help"
        ClientSize = New Size(480, 360)
        ' The help text is a fixed string of paragraphs separated by blank lines. It covers
        ' loading an address, capturing, selecting, clearing, converting, viewing and unlocking.
        Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Vertical, .Text =
            "Open a web page in your browser and click the blue arrow to bring its address into the address box (the button left of it empties the box)." & vbCrLf & vbCrLf &
            "Capture > Page Images downloads the page's pictures into the Downloads folder and shows them. Copy To Clipboard, Print and Set As Wallpaper work on the one selected picture. Exit ends the program." & vbCrLf & vbCrLf &
            "Click a picture to select it, click again to unselect it. Select > Select All and UnSelectall select or unselect every picture." & vbCrLf & vbCrLf &
            "Clear takes pictures out of the view; their files stay. Delete removes the pictures and their files." & vbCrLf & vbCrLf &
            "Convert saves all or the selected pictures in the chosen format into the Converted folder. Export copies their files into a folder you choose." & vbCrLf & vbCrLf &
            "View shows the files of the Downloads or Converted folder, all of them or by type." & vbCrLf & vbCrLf &
            "Right-click the picture panel for Copy, Export, Clear and Select commands." & vbCrLf & vbCrLf &
            "Pictures appear grey until the program is purchased: Help > Buy Now, then Help > Unlock to enter your program key."})
    End Sub

End Class
