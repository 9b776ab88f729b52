' These are the form's button and list handlers for collecting links from a web page, downloading
' them into a folder named after the site, and printing, clearing or converting the pictures in
' FlowLayoutPanel1. GrbLnks_Click fills tmpaglnksListBox, and DwnLdBtn_Click then walks that same
' list. A PictureBox counts as selected when its BorderStyle is Fixed3D, and the print and convert
' handlers act only on those. The download and convert handlers choose their folder under Program
' Files by whether wnvrsn reads "64". Converted files take their names from each picture's Tag,
' which holds a path or address ending in a file name.
Imports System.IO
Imports System.Threading
Imports System.Net
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports HtmlAgilityPack
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the running count that Timer1 raises by one on every tick.
    ''' </summary>
    Friend WithEvents txtTime As System.Windows.Forms.TextBox

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The text must parse as a number, or CInt throws; for example "41" becomes 42 and is
        ' written back as text.
        Dim timr As Integer = CInt(txtTime.Text) + 1
        txtTime.Text = timr

    End Sub

    ''' <summary>
    ''' Saves every link in tmpaglnksListBox under Downloads\&lt;site&gt;\, where &lt;site&gt; is
    ''' cut from the address box. Each file name starts with the link's 1-based position in the
    ''' list. The work runs on the calling thread, so the form waits until every file is saved.
    ''' </summary>
    Private Sub DwnLdBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim itmCnts As Integer = 1
        Dim FLDRPth As String = "C:\Program Files\Web Page Scraper Pro\Downloads\"
        ' Only the exact text "64" selects the "Program Files (x86)" folder; any other text keeps
        ' the plain one.
        If wnvrsn.Text.ToString = "64".ToString Then
            FLDRPth = "C:\Program Files (x86)\Web Page Scraper Pro\Downloads\".ToString
        End If


        ''Messy, hacked limited code to get name of site for folder to be created:
        ''///////////////////////////
        Dim pstn As Integer = 0
        Dim npstn As Integer
        Dim IWthCmn As Boolean
        IWthCmn = addressTextBox.Text.Contains("www.")
        If IWthCmn.ToString Then
            pstn = InStr(15, addressTextBox.Text.ToString, ".")
            pstn = pstn - 1
            Dim NwStrg As String = Microsoft.VisualBasic.Left(addressTextBox.Text, pstn)
            Dim pstn1 As Integer = Len(NwStrg) - InStr(NwStrg, ".")
            Dim NCrp As String = Microsoft.VisualBasic.Right(NwStrg, pstn1)
            siteTextBox.Text = NCrp.ToString
        Else
            npstn = InStrRev(addressTextBox.Text.ToString, ".")
            npstn = npstn - 1
            Dim Strng As String = Microsoft.VisualBasic.Left(addressTextBox.Text, npstn)
            Dim lngpstn As Integer
            lngpstn = InStrRev(Strng, "/")
            lngpstn = Len(Strng) - lngpstn
            Dim Crp As String = Microsoft.VisualBasic.Right(Strng, lngpstn)
            siteTextBox.Text = Crp.ToString
        End If
        ''/////////////// 
        For Each itm As String In tmpaglnksListBox.Items
            ' Each link needs a "/" at or after its ninth character; otherwise the position
            ' becomes -1 and Left throws.
            Dim ppstn As Integer = InStr(9, itm, "/")
            ppstn = ppstn - 1
            Dim fldr As String = Microsoft.VisualBasic.Left(itm, ppstn)
            Dim sitId As String = siteTextBox.Text.ToString
            ' The site folder is created on the first link and found on every later one.
            If System.IO.Directory.Exists(FLDRPth & sitId) = False Then
                System.IO.Directory.CreateDirectory(FLDRPth & sitId)
            End If
            ' The name is the link's last 8 characters, with those that a file name can't hold
            ' made "_", plus ".jpg", with the running count in front, so links with the same
            ' ending still get distinct files.
            Dim FileNm As String = String.Join("_", Microsoft.VisualBasic.Right(itm, 8).Split(Path.GetInvalidFileNameChars())) & ".jpg"
            ' A file already on disk is neither downloaded again nor waited for, so running the
            ' download twice only fetches what is missing.
            If Not System.IO.File.Exists(FLDRPth.ToString & sitId & "\" & itmCnts.ToString & FileNm.ToString) = True Then
                If Not System.IO.File.Exists(FLDRPth.ToString & sitId & "\" & itmCnts.ToString & FileNm.ToString) = True Then
                    My.Computer.Network.DownloadFile(itm.ToString, FLDRPth & sitId & "\" & itmCnts.ToString & FileNm.ToString)
                End If
                ' Checks once a second until the saved file exists, and leaves only when it does.
                Do
                    If System.IO.File.Exists(FLDRPth & sitId & "\" & itmCnts.ToString & FileNm.ToString) = True Then
                        Exit Do
                    End If
                    Threading.Thread.Sleep(1000)
                Loop
            End If
            ' The count rises for skipped links too, so each prefix always matches the link's
            ' place in the list.
            itmCnts = itmCnts + 1
        Next
        MsgBox("Download complete!", MsgBoxStyle.Exclamation)

    End Sub

    ''' <summary>
    ''' The check is needed because the event also fires when the selection is cleared, leaving
    ''' SelectedItem as Nothing.
    ''' </summary>
    Private Sub tmpfleListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmpfleListBox.SelectedIndexChanged
        If tmpfleListBox.SelectedItem IsNot Nothing Then System.Windows.Forms.Clipboard.SetText(tmpfleListBox.SelectedItem.ToString)
    End Sub

    ''' <summary>
    ''' Downloads the page's HTML and adds the href of each &lt;link&gt; element to
    ''' tmpaglnksListBox. Earlier entries are kept, and repeated links are added again.
    ''' </summary>
    Private Sub GrbLnks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If addressTextBox.Text = "" Then
            MsgBox("You must open Internet Explorer first." & vbCr & "Then click the right arrow to enter link.", vbOKOnly)
            Exit Sub
        End If
        Dim htmlNvgte As String = addressTextBox.Text.ToString
        Dim Doc As New HtmlDocument
        Dim str As String = New WebClient().DownloadString(htmlNvgte)
        Doc.LoadHtml(str)
        ' HtmlAgilityPack returns Nothing rather than an empty collection when no node matches.
        Dim ndes As HtmlNodeCollection = Doc.DocumentNode.SelectNodes("//link[@href]")
        If ndes Is Nothing Then
            Exit Sub
        End If
        For Each nde As HtmlNode In ndes
            ' Each href goes through GetAbsoluteUrl together with the page address before it is
            ' filtered.
            Dim lnk As String = GetAbsoluteUrl(nde.Attributes("href").Value, htmlNvgte).ToString

            ' Links ending in css, svg, htm, html or java, in any letter case, are dropped. For
            ' example "…/style.CSS" is skipped and "…/icon.png" is added.
            If Microsoft.VisualBasic.Right(lnk, 3).ToString.ToLower <> "css".ToString AndAlso Microsoft.VisualBasic.Right(lnk, 3).ToString.ToLower <> "svg".ToString AndAlso Microsoft.VisualBasic.Right(lnk, 3).ToString.ToLower <> "htm".ToString AndAlso Microsoft.VisualBasic.Right(lnk, 4).ToString.ToLower <> "html".ToString AndAlso Microsoft.VisualBasic.Right(lnk, 4).ToString.ToLower <> "java".ToString Then
                tmpaglnksListBox.Items.Add(lnk)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Prints only when exactly one picture is selected.
    ''' </summary>
    Private Sub PrntBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim chcks As Integer = 0
        For Each imeg In FlowLayoutPanel1.Controls
            If TypeOf imeg Is PictureBox And imeg.BorderStyle = Windows.Forms.BorderStyle.Fixed3D Then ''item is an image, or a picture
                chcks = chcks + 1
                If chcks > 1 Then
                    MsgBox("Please select only one picture for printing at a time.", MsgBoxStyle.Information)
                    Exit Sub
                End If
                ' With two pictures selected, this count is 2 on the first pass, so nothing
                ' prints; the second selected picture then raises chcks to 2 and shows the
                ' message.
                If FlowLayoutPanel1.Controls.OfType(Of PictureBox)().Count(Function(p) p.BorderStyle = BorderStyle.Fixed3D) = 1 Then
                    Clipboard.Clear()
                    Dim PrintDoc As New System.Drawing.Printing.PrintDocument
                    ' The page is drawn by AddPrint when Print raises PrintPage.
                    AddHandler PrintDoc.PrintPage, AddressOf Me.AddPrint
                    PrintDoc.Print()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Draws every selected picture at the page's top-left corner, resized to its control's width
    ''' and height. Because no further pages are requested, one page is printed.
    ''' </summary>
    Private Sub AddPrint(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        For Each pic In FlowLayoutPanel1.Controls
            If pic.BorderStyle = Windows.Forms.BorderStyle.Fixed3D Then

                '/////////////////////////////////////////////
                Dim P As IntPtr = Nothing
                Dim imgThmb As Image
                ' No abort callback is given; the image is scaled to the on-screen size, not its
                ' own size.
                imgThmb = pic.Image.GetThumbnailImage(pic.Width, pic.Height, Nothing, P)
                ev.Graphics.DrawImage(imgThmb, 0, 0)
                imgThmb.Dispose()
                '/////////////////////////////////////////////////


            End If
        Next


    End Sub
    ''' <summary>
    ''' Removes and disposes every PictureBox in the panel; other controls stay.
    ''' </summary>
    Private Sub ClrAlBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Do
            For Each imy In Me.FlowLayoutPanel1.Controls
                If TypeOf imy Is PictureBox Then
                    Me.FlowLayoutPanel1.Controls.Remove(imy)
                    imy.Dispose()
                    FlowLayoutPanel1.Refresh()
                    If FlowLayoutPanel1.Controls.Count > 0 Then
                        ' Removing a control changes the collection being walked, so the walk
                        ' starts over from the first control. The Do ends after a pass in which it
                        ' does not restart.
                        Continue Do
                    End If
                End If
            Next
            Exit Do
        Loop
        ' The popup closes by itself after one second.
        CreateObject("WScript.Shell").Popup("All image(s) cleared away from present view.", 1, "Operation Completed")

    End Sub

    Private Sub CnvrtComboBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CnvrtComboBox.Click

    End Sub

    ''' <summary>
    ''' Runs whenever the format choice changes and saves each selected picture into the Converted
    ''' folder in that format, skipping targets that already exist.
    ''' </summary>
    Private Sub ApplyCvt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CnvrtComboBox.SelectedIndexChanged
        Dim chcks As Integer = 0

        For Each imeg In FlowLayoutPanel1.Controls
            If imeg.borderstyle = Windows.Forms.BorderStyle.Fixed3D Then
                chcks = chcks + 1
            End If
        Next

        ' At least one selected picture is required before anything is written.
        If chcks = 0 Then
            MsgBox("You must click on the images you wish to convert to select them first!", vbExclamation)
            Exit Sub
        End If
        If FlowLayoutPanel1.Controls.Count = 0 Then
            MsgBox("No icons found!", vbExclamation)
            Exit Sub
        End If
        For Each icons In FlowLayoutPanel1.Controls
            If icons.borderstyle = Windows.Forms.BorderStyle.Fixed3D Then

                Dim FldRPth As String = "C:\Program Files\Web Page Scraper Pro\Converted\" 'folder path
                If wnvrsn.Text.ToString = "64" Then
                    FldRPth = "C:\Program Files (x86)\Web Page Scraper Pro\Converted\"
                End If
                ' The name is what follows the last "/" or "\" in Tag, with "\" winning when both
                ' occur, in lower case. "C:\Temp\abc.tmp" gives length 15 minus 8, so the name is
                ' "abc.tmp".
                Dim pstn As Integer = Len(icons.Tag.ToString)
                Dim ppstn As Integer = 0
                If icons.tag.ToString.Contains("/") Then ppstn = InStrRev(icons.Tag, "/")
                If icons.tag.ToString.Contains("\") Then ppstn = InStrRev(icons.Tag, "\")
                pstn = pstn - ppstn 'Pstn holds the length of the worker filename to remove the first part of the string for renaming.
                Dim flname As String = Microsoft.VisualBasic.Right(icons.Tag.ToString, pstn).ToLower 'Holds the actual filename after removing the drive path.
                If Microsoft.VisualBasic.Right(flname, 4).ToString = ".tmp".ToString Then
                    flname = Microsoft.VisualBasic.Right(flname, Microsoft.VisualBasic.Len(flname) - InStrRev(flname, "\")) 'strip first part of temp file to leave name and extension
                End If
                ' A ".tmp" name has that ending replaced by the chosen format, so "abc.tmp" with
                ' PNG becomes "abc.png".
                If Microsoft.VisualBasic.Right(flname, 4).ToString = ".tmp".ToString Then
                    flname = Microsoft.VisualBasic.Left(flname, Microsoft.VisualBasic.Len(flname) - 4) & "." & CnvrtComboBox.Text.ToString.ToLower
                End If ' creates a filename for the target file, and adds the chosen extension.
                ' Other names drop the old extension after the last dot and get the chosen one
                ' instead. "pic.jpeg" with PNG keeps 4 characters ("pic.") and becomes
                ' "pic.png".
                Dim pstn2 As Integer = Microsoft.VisualBasic.Len(flname)
                pstn2 = pstn2 - Len(Path.GetExtension(flname)) + 1
                Dim trgt As String = FldRPth & Microsoft.VisualBasic.Left(flname, pstn2) & CnvrtComboBox.Text.ToString.ToLower 'formats the target file path. 
                If Microsoft.VisualBasic.Right(flname, 4).ToString = ".tmp".ToString Then
                    trgt = FldRPth & flname
                End If
                ' An existing target shows a message and moves on to the next picture; the file is
                ' not overwritten.
                If System.IO.File.Exists(trgt.ToString) Then
                    MsgBox("File already exists!", vbExclamation)
                    Continue For
                End If
                Dim sPctrImg As Image = icons.image
                ' The bitmap takes the control's width and height, so the saved file has the
                ' on-screen size.
                Dim sPctrBtMp As New Bitmap(sPctrImg, icons.width, icons.height)

                ' Indexes 0 to 3 map to BMP, GIF, JPEG and PNG; any other index saves nothing. The
                ' file's extension comes from the combo's text, not from this index.
                If CnvrtComboBox.SelectedIndex = 0 Then
                    sPctrBtMp.Save(trgt, Imaging.ImageFormat.Bmp)
                End If
                If CnvrtComboBox.SelectedIndex = 1 Then
                    sPctrBtMp.Save(trgt, Imaging.ImageFormat.Gif)
                End If
                If CnvrtComboBox.SelectedIndex = 2 Then
                    sPctrBtMp.Save(trgt, Imaging.ImageFormat.Jpeg)
                End If
                If CnvrtComboBox.SelectedIndex = 3 Then
                    sPctrBtMp.Save(trgt, Imaging.ImageFormat.Png)
                End If
                sPctrBtMp.Dispose()
            End If

        Next
        ' Closes the menu's drop-down once every selected picture has been handled.
        ToolStripMenuItem2.DropDown.Close()
        CreateObject("WScript.Shell").Popup("Conversion complete!", 1, "Operation Completed")

    End Sub


    Private Sub CnvrtAlComboBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CnvrtAlComboBox.Click

    End Sub
End Class
