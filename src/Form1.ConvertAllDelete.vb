' Handles the image view menus, built around the thumbnails in FlowLayoutPanel1, where each
' PictureBox's Tag holds its source (a URL or a local path) and a Fixed3D border marks it as
' selected. The select, unselect, clear, delete and convert handlers all read that shared border
' and Tag state, so selection has to happen before the selected-only actions. Converting writes
' every box's image into a Converted folder whose Program Files root depends on the text of
' wnvrsn. Viewing loads that same folder back into new boxes, turning them grey and rewriting the
' files when paidBox is unchecked. Deleting removes the file on disk as well as the box, while
' clearing removes only the box.
Imports System.IO
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private d As System.Windows.Forms.ToolStripMenuItem

    Private Sub CnvrtAlComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CnvrtAlComboBox.SelectedIndexChanged
        If FlowLayoutPanel1.Controls.Count = 0 Then
            MsgBox("No icons found!", vbExclamation)
        Else
            ' The loop variable is an Object, so Tag, image, width and height on it are late-bound
            ' calls that resolve at run time.
            For Each ic In FlowLayoutPanel1.Controls
                ' Every picture is converted, selected (Fixed3D) or not.
                If TypeOf ic Is PictureBox Then
                    Dim wnvdir As String = "C:\Program Files\Web Page Scraper Pro\Converted\"
                    ' Only the exact text "64" picks the (x86) Program Files root; any other text
                    ' keeps the plain one.
                    If wnvrsn.Text.ToString = "64" Then
                        wnvdir = "C:\Program Files (x86)\Web Page Scraper Pro\Converted\"
                    End If

                    ' The file name is what follows the last separator, and a backslash wins over
                    ' a slash when both occur, e.g. Tag "C:\imgs\cat.jpeg" has length 16 and its
                    ' last backslash at 8, so Right(…, 8) gives "cat.jpeg", then lowercased.
                    Dim pstn As Integer = Len(ic.Tag.ToString)
                    Dim ppstn As Integer = 0
                    If ic.tag.ToString.Contains("/") Then
                        ppstn = InStrRev(ic.Tag, "/")
                    End If
                    If ic.tag.ToString.Contains("\") Then
                        ppstn = InStrRev(ic.Tag, "\")
                    End If
                    pstn = pstn - ppstn
                    Dim flname As String = Strings.Right(ic.Tag.ToString, pstn).ToLower
                    If Strings.Right(flname, 4).ToString = ".tmp".ToString Then
                        flname = Strings.Right(flname, Len(flname) - InStrRev(flname, "\"))
                    End If
                    ' A temporary name gets the chosen format's extension directly, e.g.
                    ' "img123.tmp" with "PNG" becomes "img123.png".
                    If Strings.Right(flname, 4).ToString = ".tmp".ToString Then
                        flname = Strings.Left(flname, Len(flname) - 4) + "." + CnvrtAlComboBox.Text.ToString.ToLower
                    End If
                    ' The old extension is replaced by the chosen format, so "cat.jpeg" with
                    ' "GIF" gives "cat.gif" in the Converted folder.
                    Dim pstn2 As Int32 = Len(flname)
                    pstn2 = pstn2 - Len(Path.GetExtension(flname)) + 1
                    Dim trgt As String = wnvdir + Strings.Left(flname, pstn2) + CnvrtAlComboBox.Text.ToString.ToLower

                    If Strings.Right(flname, 4).ToString = ".tmp".ToString Then
                        trgt = wnvdir + flname
                    End If
                    ' An existing target only triggers a message for that image; the loop goes on
                    ' with the next box and nothing is overwritten.
                    If File.Exists(trgt.ToString) Then
                        MsgBox("File already exists!", vbExclamation)
                    Else
                        Dim cnvrtimge As Image = ic.image
                        ' The copy is scaled to the box's current size; boxes created by
                        ' VwAlCnvrtdMenu_Click use AutoSize, so for those this equals the image's
                        ' own size.
                        Dim bmp As New Bitmap(cnvrtimge, CInt(ic.width), CInt(ic.height))
                        ' The output format comes from the selected index (0 Bmp, 1 Gif, 2 Jpeg, 3
                        ' Png), while the file extension in trgt comes from the item's text, and
                        ' any other index saves nothing.
                        If CnvrtAlComboBox.SelectedIndex = 0 Then
                            bmp.Save(trgt, System.Drawing.Imaging.ImageFormat.Bmp)
                        End If
                        If CnvrtAlComboBox.SelectedIndex = 1 Then
                            bmp.Save(trgt, System.Drawing.Imaging.ImageFormat.Gif)
                        End If
                        If CnvrtAlComboBox.SelectedIndex = 2 Then
                            bmp.Save(trgt, System.Drawing.Imaging.ImageFormat.Jpeg)
                        End If
                        If CnvrtAlComboBox.SelectedIndex = 3 Then
                            bmp.Save(trgt, System.Drawing.Imaging.ImageFormat.Png)
                        End If
                        bmp.Dispose()

                    End If

                End If
            Next
        End If
        ' Runs even when the panel was empty, so the one-second popup follows the "No icons
        ' found!" message too.
        ToolStripMenuItem2.DropDown.Close()
        CreateObject("WScript.Shell").Popup("Conversion complete!", 1, "Operation Completed")
    End Sub

    Private Sub xitMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles xitMenuItem.Click

        ' Set up the message to display to the user. 
        Dim message = "Do you want to exit now?"

        ' Set up the title for the message dialog. 
        Dim title = "Exit Now?"
        Dim style = MsgBoxStyle.YesNo
        ' With Yes, End stops the process at once, so form closing events do not run; No leaves
        ' everything as it was.
        Dim response = MsgBox(message, style, title)

        ' Check the user's response. 
        If response = MsgBoxResult.Yes Then
            ' Close the application. 
            End
        End If
    End Sub


    Private Sub FrwrdButton_Click(sender As Object, e As EventArgs) Handles FrwrdButton.Click
        Dim collection As New SHDocVw.ShellWindows
        ' Every open shell window whose address starts with "http" overwrites addressTextBox, so with
        ' several the last one enumerated wins. If there are none, addressTextBox is unchanged.
        For Each browsr In collection
            ' Only the first four characters are compared, so "https" addresses match as well.
            If Microsoft.VisualBasic.Left(browsr.LocationURL, 4) = "http".ToString Then
                addressTextBox.Text = browsr.LocationURL
            End If
        Next
    End Sub

    ''' <summary>
    ''' Empties the three list boxes; its sender/EventArgs signature lets it be attached as an event
    ''' handler with AddHandler.
    ''' </summary>
    Private Sub ClrLnksLists(ByVal sender As Object, ByVal e As EventArgs)
        lnksListBox.Items.Clear()
        tmpaglnksListBox.Items.Clear()
        tmpfleListBox.Items.Clear()
    End Sub

    Private Sub DltSlctdMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DltSlctdMenuItem.Click
        ' Any failure jumps to error1, which shows one message and ends the method, leaving the
        ' boxes not yet processed in the panel.
        On Error GoTo error1
deletenow:
        For Each pb In FlowLayoutPanel1.Controls
            ' Fixed3D is the selection mark set by clicks and by SlctAlMenu_Click.
            If TypeOf pb Is PictureBox And pb.borderstyle = BorderStyle.Fixed3D Then
                Dim hpt01pth As String = pb.tag.ToString
                If Strings.Left(hpt01pth, 4).ToString = "http".ToString Then
                    Dim dnldir As String = "C:\Program Files\Web Page Scraper Pro\Downloads\"
                    If wnvrsn.Text.ToString = "64" Then
                        dnldir = "C:\Program Files (x86)\Web Page Scraper Pro\Downloads\"
                    End If

                    Dim url01NmExt As String = Strings.Right(hpt01pth, Len(hpt01pth) - InStrRev(hpt01pth, "/"))

                    If File.Exists(dnldir.ToString + url01NmExt.ToString) Then
                        File.Delete(dnldir.ToString + url01NmExt.ToString)
                    End If
                Else
                    ' Any other Tag is treated as a full local path and deleted directly.
                    If File.Exists(pb.tag.ToString) Then
                        File.Delete(pb.Tag.ToString)
                    End If
                    Threading.Thread.Sleep(1)
                End If
                ' Removing a control changes the collection being enumerated, so while boxes
                ' remain the scan restarts from the first control through the label.
                FlowLayoutPanel1.Controls.Remove(pb)
                Threading.Thread.Sleep(1)
                FlowLayoutPanel1.Refresh()
                If FlowLayoutPanel1.Controls.Count > 0 Then
                    GoTo deletenow
                End If
            End If
        Next
        Exit Sub
error1:
        Err.Clear()
        MsgBox("A deletion error has occured")
    End Sub

    Private Sub DltAlMenuitem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DltAlMenuitem.Click
        On Error GoTo error1
dltAlpth:
        ' Same steps as DltSlctdMenuItem_Click, but every PictureBox is taken regardless of its
        ' border.
        For Each ia In FlowLayoutPanel1.Controls
            If TypeOf ia Is PictureBox Then
                Dim hpt01pth As String = ia.tag.ToString
                If Strings.Left(hpt01pth, 4).ToString = "http".ToString Then
                    Dim dnldir As String = "C:\Program Files\Web Page Scraper Pro\Downloads\"
                    If wnvrsn.Text.ToString = "64" Then
                        dnldir = "C:\Program Files (x86)\Web Page Scraper Pro\Downloads\"
                    End If

                    Dim url01NmExt As String = Strings.Right(hpt01pth, Len(hpt01pth) - InStrRev(hpt01pth, "/"))

                    If File.Exists(dnldir.ToString + url01NmExt.ToString) Then
                        File.Delete(dnldir.ToString + url01NmExt.ToString)
                    End If
                Else
                    If File.Exists(ia.tag.ToString) Then
                        File.Delete(ia.Tag.ToString)
                    End If
                    Threading.Thread.Sleep(1)
                End If
                FlowLayoutPanel1.Controls.Remove(ia)
                Threading.Thread.Sleep(1)
                FlowLayoutPanel1.Refresh()
                If FlowLayoutPanel1.Controls.Count > 0 Then
                    GoTo dltAlpth
                End If
            End If
        Next
        Exit Sub
error1:
        Err.Clear()
        MsgBox("A deletion error has occured")
    End Sub

    Private Sub SlctMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SlctMenu.Click
        ' The popup closes on its own after two seconds.
        CreateObject("WScript.Shell").Popup("Mouse click on image selects.", 2, "Help message")

    End Sub

    Private Sub SlctAlMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SlctAlMenu.Click
        ' Only boxes with no border become selected; boxes with any other border style are left as
        ' they are.
        For Each pb In FlowLayoutPanel1.Controls
            If TypeOf pb Is PictureBox Then
                If pb.borderstyle = BorderStyle.None Then
                    pb.BorderStyle = BorderStyle.Fixed3D
                End If
            End If
        Next
    End Sub

    Private Sub UnSlctlMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UnSlctlMenu.Click
        For Each pb In FlowLayoutPanel1.Controls
            If TypeOf pb Is PictureBox Then
                If pb.BorderStyle = BorderStyle.Fixed3D Then
                    pb.BorderStyle = BorderStyle.None
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes selected boxes from view only; unlike DltSlctdMenuItem_Click, no file is deleted.
    ''' </summary>
    Private Sub ClrSlctdView(ByVal sender As Object, ByVal e As System.EventArgs)

Again:
        For Each ic In FlowLayoutPanel1.Controls
            If TypeOf ic Is PictureBox AndAlso ic.borderstyle = BorderStyle.Fixed3D Then
                FlowLayoutPanel1.Controls.Remove(ic)
                FlowLayoutPanel1.Refresh()
                If FlowLayoutPanel1.Controls.Count > 0 Then
                    GoTo Again
                End If
            End If
        Next
        CreateObject("WScript.Shell").Popup("Selected image(s) cleared away from present view.", 2, "Operation complete")
    End Sub

    Private Sub VwAlCnvrtdMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VwAlCnvrtdMenu.Click

        ' OpenSubKey returns Nothing when the key is missing, and that forces the unpaid state;
        ' when the key exists, paidBox keeps whatever state it already had.
        If Registry.CurrentUser.OpenSubKey("SOFTWARE\\Web Page Scraper Pro\\TheUserIs", False) Is Nothing Then
            paidBox.CheckState = CheckState.Unchecked

        End If

        Dim convertdir As String = "C:\Program Files\Web Page Scraper Pro\Converted\"
        If wnvrsn.Text.ToString = "64".ToString Then
            convertdir = "C:\Program Files (x86)\Web Page Scraper Pro\Converted\"
        End If

        Dim cnvrtctr As Int32 = 0
        Dim cnt As Int32 = 0

        Dim theconvertdirectory As New IO.DirectoryInfo(convertdir.ToString)
        Dim fleNfcnvrt As IO.FileInfo
        Dim runningcount As Int32 = 0

        ' This first pass only counts files, so an empty folder ends with a message before any box
        ' is built.
        For Each fleNfcnvrt In theconvertdirectory.GetFiles()
            runningcount += 1
        Next

        If runningcount = 0 Then
            MsgBox("This folder doesn't contain files.")
            VwAlCnvrtdMenu.Enabled = True
            Exit Sub
        End If


        Dim nwcnvrtdir As String = "C:\Program Files\Web Page Scraper Pro\Converted\"
        If wnvrsn.Text.ToString = "64".ToString Then
            nwcnvrtdir = "C:\Program Files (x86)\Web Page Scraper Pro\Converted\".ToString
        End If
        For Each fleNfcnvrt In theconvertdirectory.GetFiles()
            Try

                ' my code to skip it
                If Strings.Right(fleNfcnvrt.ToString, 2) = "db".ToString Then
                    Continue For
                End If

                Dim lenminus3 As Int32 = Len(fleNfcnvrt.Name)
                lenminus3 = lenminus3 - 3

                ' Rejoining the first Len-3 and last three characters gives back the file's name
                ' unchanged. An entry shorter than three characters makes Left throw, which the
                ' Catch reports.
                Dim srcfilepath01 As String = Strings.Left(fleNfcnvrt.Name, lenminus3) + Strings.Right(fleNfcnvrt.ToString, 3).ToString
                ' Only the last three characters are used, e.g. "a.png" gives "png", so only
                ' three-letter extensions match the save branches below.
                Dim extension As String = Strings.Right(fleNfcnvrt.ToString, 3)
                Dim dstinatplus01 As String = nwcnvrtdir + srcfilepath01.ToString


                'Create the Picture Box
                Dim picb As New PictureBox()
                picb.SizeMode = PictureBoxSizeMode.AutoSize
                picb.Tag = nwcnvrtdir + srcfilepath01.ToString
                ' Create a file stream.
                Dim stream As New System.IO.FileStream(dstinatplus01.ToString, System.IO.FileMode.Open, System.IO.FileAccess.Read)

                ' Read the bytes of an image into the stream.
                picb.Image = Image.FromStream(stream)

                'grayscale pics if unpaid
                If paidBox.CheckState = 0 Then
                    Dim grayImg As New Bitmap(picb.Image)
                    Dim c As Integer
                    For i As Integer = 0 To grayImg.Width - 1
                        For j As Integer = 0 To grayImg.Height - 1
                            ' CInt on R makes the sum an Integer, so values up to 765 fit, e.g.
                            ' (200, 100, 30) gives 330 \ 3 = 110; FromArgb(c, c, c) then yields an
                            ' opaque grey pixel.
                            c = (CInt(grayImg.GetPixel(i, j).R) + grayImg.GetPixel(i, j).G + grayImg.GetPixel(i, j).B) \ 3
                            grayImg.SetPixel(i, j, Color.FromArgb(c, c, c))
                        Next
                    Next
                    picb.Image = grayImg
                    ' The stream is closed only after picb.Image has been replaced by grayImg, a
                    ' separate Bitmap, because an image from FromStream needs its stream open;
                    ' closing also frees the file so it can be deleted and rewritten in grey.
                    stream.Close()
                    If File.Exists(dstinatplus01.ToString) Then
                        File.Delete(dstinatplus01.ToString)
                    End If

                    If extension.ToString.ToLower = "bmp" Then
                        grayImg.Save(dstinatplus01, System.Drawing.Imaging.ImageFormat.Bmp)
                    End If
                    If extension.ToString.ToLower = "gif" Then
                        grayImg.Save(dstinatplus01, System.Drawing.Imaging.ImageFormat.Gif)
                    End If
                    If extension.ToString.ToLower = "jpg" Then
                        grayImg.Save(dstinatplus01, System.Drawing.Imaging.ImageFormat.Jpeg)
                    End If
                    If extension.ToString.ToLower = "png" Then
                        grayImg.Save(dstinatplus01, System.Drawing.Imaging.ImageFormat.Png)
                    End If

                End If

                ' CheckState 1 is Checked, so only in the paid state does each box show its path
                ' as a tooltip.
                If paidBox.CheckState = 1 Then
                    FlowoneToolTip.SetToolTip(picb, picb.Tag.ToString)    'for pic 'tooltip'
                End If
                ' This is overwritten for each file, so after the loop it holds the last box's
                ' path.
                FlowoneToolTip.Tag = picb.Tag.ToString   'for img preview tooltip

                FlowLayoutPanel1.Controls.Add(picb)

                ' A mouse click raises both MouseDown and Click, so PictureBox_Click runs twice per
                ' click.
                AddHandler picb.Click, AddressOf PictureBox_Click
                AddHandler picb.MouseDown, AddressOf PictureBox_Click

                ' cnt counts only boxes actually added; files skipped as "db" or failing in the
                ' Try are not included.
                cnt = cnt + 1

            Catch ex As Exception

                MessageBox.Show("Cannot display the image: " + fleNfcnvrt.ToString + ". You may not have permission to read the file, or it may be corrupt." + ControlChars.Lf + ControlChars.Lf + "Reported error: " + ex.Message)

            End Try
            cnvrtctr = cnvrtctr + 1

        Next
        VwAlCnvrtdMenu.Enabled = True
        If paidBox.CheckState = 0 Then
            MsgBox("Images appear grey until the program is purchased", vbInformation)
        End If

        ' The final message reports cnt, so a folder holding only skipped or unreadable files ends
        ' with "No files copied."
        If cnt = 0 Then
            MsgBox("No files copied.")
        Else
            MsgBox(cnt.ToString + " images in view.", vbExclamation)
        End If
    End Sub
End Class
