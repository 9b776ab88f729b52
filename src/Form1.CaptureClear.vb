Imports HtmlAgilityPack
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.IO
Imports System.Net.Mail
Imports System.Net

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A picture counts as selected when its border is Fixed3D. With nothing selected, nothing
    ''' prints and no message is shown.
    ''' </summary>
    Private Sub PrntSlctdImgMenu_Click(sender As System.Object, e As System.EventArgs) Handles PrntSlctdImgMenu.Click

        'Initialize a count
        Dim imgcntr As Integer = 0

        'Check to see that only one image is selected
        For Each pctrbx In FlowLayoutPanel1.Controls

            'Increase the count value by 1. 
            If TypeOf pctrbx Is PictureBox And pctrbx.BorderStyle = BorderStyle.Fixed3D Then
                imgcntr = imgcntr + 1

                'Display the limit of one pic for printing
                If imgcntr > 1 Then
                    MsgBox("Please select only one picture for printing at a time.", MsgBoxStyle.Information)
                    Exit Sub
                End If

                'If the count is only one then allow printing
                If FlowLayoutPanel1.Controls.OfType(Of PictureBox)().Count(Function(p) p.BorderStyle = BorderStyle.Fixed3D) = 1 Then


                    Clipboard.Clear()

                    Dim prntDoc = New System.Drawing.Printing.PrintDocument
                    ' A fresh PrintDocument and handler are made for each print, so no handler
                    ' from an earlier job stays attached.
                    Dim prntHndlr = New System.Drawing.Printing.PrintPageEventHandler(AddressOf AddPrint)
                    AddHandler prntDoc.PrintPage, prntHndlr
                    ' Print sends the page to the default printer without showing a dialog.
                    prntDoc.Print()

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The three hidden lists are cleared first so the duplicate check and the "?" routing cover
    ''' only this page. Pictures already in the panel are kept.
    ''' </summary>
    Private Sub GrbPagImgsMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GrbPagImgsMenuItem.Click

        'Clear out picture urls
        lnksListBox.Items.Clear()

        'Clear out temp file names
        tmpaglnksListBox.Items.Clear()

        'Clear out temp pic url
        tmpfleListBox.Items.Clear()

        'If not a valid Web address then...
        If addressTextBox.Text = "" Then
            MsgBox("You must open Internet Explorer first." & vbCr & _
            "Then click the right arrow to enter link.", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        'Prompt message
        On Error GoTo ErrMsgXx
        Dim shell As Object = CreateObject("WScript.Shell")
        ' The popup closes itself after 4 seconds if not dismissed, and the download waits until
        ' then.
        shell.Popup("Download time will vary by image count. Stand by please.", 4, "Downloading...")

        Dim sURL As String = addressTextBox.Text.ToString
        Dim hDoc As New HtmlAgilityPack.HtmlDocument
        Dim sHTML As String = New System.Net.WebClient().DownloadString(sURL)
        hDoc.LoadHtml(sHTML)

        Dim DwnLoads As String = "C:\Program Files\Web Page Scraper Pro\Downloads\"
        If wnvrsn.Text.ToString = "64" Then DwnLoads = "C:\Program Files (x86)\Web Page Scraper Pro\Downloads\"

        ' When the page has no img with a src, SelectNodes returns Nothing, and the For Each then
        ' raises an error that ends in ErrMsgXx.
        For Each hNode As HtmlNode In hDoc.DocumentNode.SelectNodes("//img[@src]")
            'Initialize that any number of images that may be on one page
            Dim cntr As Integer = 1
            Dim images As String = GetAbsoluteUrl(hNode.Attributes("src").Value, sURL).ToString
            'Find URLs that are not pics. Add them to the hidden listbox
            If images.ToString.Contains("?").ToString = True Then
                tmpaglnksListBox.Items.Add(images)
            Else
                Dim tmpdx As String = Microsoft.VisualBasic.Right(images, 4)
                If Microsoft.VisualBasic.Right(images, 3).ToString.ToLower = "css".ToString OrElse
                    Microsoft.VisualBasic.Right(images, 3).ToString.ToLower = "htm".ToString OrElse
                    Microsoft.VisualBasic.Right(images, 4).ToString.ToLower = "html".ToString OrElse
                    Microsoft.VisualBasic.Right(images, 4).ToString.ToLower = "java".ToString OrElse
                    Microsoft.VisualBasic.Right(images, 3).ToString.ToLower = "svg".ToString Then
                    'Do nothing rather than cluter the listbox
                Else ' Add the likely images to the hidden listbox
                    ' Only a dot four characters from the end passes, so only three-letter
                    ' extensions are kept. "a.png" gives ".png" and is saved, while "a.jpeg" gives
                    ' "jpeg" and is skipped without a message.
                    If Microsoft.VisualBasic.Left(tmpdx, 1).ToString = ".".ToString Then
                        If Microsoft.VisualBasic.Left(images.ToString, 4).ToString = "http".ToString Then
                            ' Duplicates are judged by full URL, not by file name. Two URLs ending
                            ' in the same name both save to the same path, and the later one
                            ' replaces the earlier file.
                            If lnksListBox.Items.Contains(images.ToString) Then
                            Else
                                Dim textBoxFileToWrite As String
                                Dim iw, ii As Integer
                                '''''''''''''''''''''''''''''''''''''''''''''''
                                ' When saving pictures, start at end of url
                                ' and move backwards till the "/" char is found.
                                ' The Right function then picks out the filename
                                ' and adds it to the DefaultPath string.
                                ''''''''''''''''''''''''''''''''''''''''''''''''
                                ii = Len(images.ToString)
                                ' Example: for a 30-character URL whose last "/" is at position
                                ' 23, ii becomes 7, and Right returns the 7 characters after the
                                ' slash, such as "cat.png".
                                iw = InStrRev(images.ToString, "/")
                                'Total lenth of url minus the 
                                'position of the last "/"
                                'gives number of characters 
                                'to slice before concatenating..
                                ii = ii - iw
                                'Strip out all the other characters 
                                'in the string before the last "/"
                                textBoxFileToWrite = Microsoft.VisualBasic.Right(images.ToString, ii)
                                'Keep only the bare file name so the
                                'picture is saved inside the Downloads folder
                                textBoxFileToWrite = Path.GetFileName(textBoxFileToWrite)
                                'Concatenate it with the Downloads folder path
                                Dim DcnvrtdPth As String = (DwnLoads.ToString & textBoxFileToWrite.ToString)

                                '''''''''''''''''''''''''''''''''''''''''''''''''''''''
                                'Add links to hidden listbox to reteive file names...
                                'We strip away the url to bare file name for 
                                'saving to Downloaded Folder
                                lnksListBox.Items.Add(images.ToString)
                                'Create a client for downloading the image
                                Dim bdmydL As New WebClient()
                                Dim bddk As Byte() = bdmydL.DownloadData(images.ToString)
                                'Convert the byte array to a System.IO.MemoryStream
                                Dim bdms As New MemoryStream(bddk)
                                Dim dwnldImg As Image = New Bitmap(New MemoryStream(New WebClient().DownloadData(images.ToString())))

                                'Create PctrBxInside
                                Dim PctrBxInside As New PictureBox
                                ' The picture is read back from the file saved below, not taken
                                ' from the downloaded bitmap, so an unpaid run shows the greyed
                                ' copy.
                                With PctrBxInside

                                    'If the program is not purchased, save
                                    'a greyed copy of the bitmap to the HD
                                    If paidBox.CheckState = CheckState.Unchecked Then
                                        ' Only Unchecked saves a greyscale copy and only Checked
                                        ' saves the colour one. In the Indeterminate state nothing
                                        ' is written, and the read below then finds no file or one
                                        ' left by an earlier run.
                                        Dim grayImg As Bitmap = ConvertToGrayscale(dwnldImg)
                                        grayImg.Save(DcnvrtdPth.ToString)
                                    End If


                                    'Otherwise, just save
                                    'the actual bitmap to the HD
                                    If paidBox.CheckState = CheckState.Checked Then
                                        dwnldImg.Save(DcnvrtdPth.ToString)
                                    End If

                                    'Capture the filestream for displaying in pictureboxes
                                    Dim fstrInside = New FileStream(DcnvrtdPth.ToString, FileMode.Open, FileAccess.Read)
                                    'Instanciate new bitmap
                                    .Image = System.Drawing.Image.FromStream(fstrInside)
                                    'Close the filestream when finished with it
                                    fstrInside.Close()
                                    'size depends on image
                                    .SizeMode = PictureBoxSizeMode.AutoSize
                                    'tag is unique file path
                                    .Tag = images.ToString
                                    'Tooltips only apply to color images
                                    If paidBox.CheckState = CheckState.Checked Then
                                        FlowoneToolTip.SetToolTip(PctrBxInside, PctrBxInside.Tag.ToString)
                                    Else
                                        'Pass Click events one by one
                                        'to the Picturebox click handler
                                    End If
                                    ' Both Click and MouseDown go to PictureBox_Click, so one mouse click
                                    ' reaches it through both events.
                                    AddHandler PctrBxInside.Click, AddressOf PictureBox_Click
                                    AddHandler PctrBxInside.MouseDown, AddressOf PictureBox_Click
                                    'add the pictures to the FlowLayoutPanel1 control
                                    FlowLayoutPanel1.Controls.Add(PctrBxInside)

                                End With
                            End If
                        Else
                            'Dont reprocess the url with extra char
                        End If
                    End If
                End If

            End If

            ' Only "?" URLs reach this branch. The check is on the URL itself, so a "?" URL that
            ' appears twice on the page is fetched and shown twice.
            If tmpaglnksListBox.Items.Contains(images) Then
                Using Clientinside As New WebClient
                    ' GetTempFileName creates an empty file and returns its path, and DownloadFile
                    ' then overwrites it. The file stays on disk after the picture is shown, and
                    ' its path is kept in tmpfleListBox.
                    Dim AfileTtle As String = Path.GetTempFileName
                    ' Like the other WebClient calls in this method, this client sends no
                    ' credentials to the picture's host.
                    Clientinside.UseDefaultCredentials = False
                    Clientinside.DownloadFile(images, AfileTtle.ToString)
                    Dim tempIMg As Image = New Bitmap(New MemoryStream(New WebClient().DownloadData(images.ToString())))

                    If paidBox.CheckState = CheckState.Unchecked Then
                        Dim grayscale As Bitmap = ConvertToGrayscale(tempIMg)
                        'Convert the temp file to grey scale
                        'And save it to the HD
                        System.IO.File.Delete(AfileTtle.ToString)
                        grayscale.Save(AfileTtle.ToString)

                    End If
                    'Add Afiletle to the tmp listbox
                    tmpfleListBox.Items.Add(AfileTtle.ToString)
                    Dim Afstr = New FileStream(AfileTtle.ToString, FileMode.Open, FileAccess.Read)
                    Dim pic As New PictureBox
                    pic.Image = System.Drawing.Image.FromStream(Afstr)
                    Afstr.Close()
                    pic.SizeMode = PictureBoxSizeMode.AutoSize
                    ' Here the Tag is the temp file path, while pictures saved to Downloads carry
                    ' their source URL as Tag.
                    pic.Tag = AfileTtle.ToString
                    If paidBox.CheckState = CheckState.Checked Then
                        FlowoneToolTip.SetToolTip(pic, pic.Tag.ToString)
                    Else
                        'Pass clicks one by one
                        'to the form no 1 handler
                    End If
                    AddHandler pic.Click, AddressOf PictureBox_Click
                    AddHandler pic.MouseDown, AddressOf PictureBox_Click
                    'Add pic to the FlowLayoutPanel1 Ctrl
                    FlowLayoutPanel1.Controls.Add(pic)

                End Using
            End If

            cntr = cntr + 1
        Next

        ' Keeps a normal finish from falling into the error message below.
        Exit Sub


ErrMsgXx:

        ' The error is cleared and reported once. Whatever images were added before the failure
        ' remain in the panel.
        Err.Clear()
        MsgBox("Picture won't display. Please Try closing an extra window, tab or try a diiferent web address.", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' BorderStyle and Image are read through late binding on every control in the panel, so every
    ''' control there must expose both.
    ''' </summary>
    Private Sub ClpbrdCpyMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ClpbrdCpyMenuItem.Click

        'precount selected images and 
        'prevent dialog from spawning for more
        Dim selctdntr As Integer = 0
        For Each pctrpc In FlowLayoutPanel1.Controls
            'Count the selected pictures
            If pctrpc.borderstyle = BorderStyle.Fixed3D Then
                selctdntr = selctdntr + 1
            End If
        Next

        'Don't give a dialog option for more than
        'the number of selected images
        If selctdntr = 0 Then
            MsgBox("You must click on the image you wish to convert to select them first!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Counting all selections first means the clipboard is set only when exactly one picture
        ' is selected.
        If selctdntr > 1 Then
            MsgBox("Only one image can be copied to the clipboard at a time!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        'Then filter only the selected images
        For Each c In FlowLayoutPanel1.Controls
            If c.borderstyle = BorderStyle.Fixed3D Then
                'Place only the selected image in
                'the clipboard 
                Clipboard.SetImage(c.Image)
            End If
        Next

    End Sub

    Private Sub ClrAlMenu_Click(sender As System.Object, e As System.EventArgs) Handles ClrAlMenu.Click

clr:    ' Clear images from the present view
        '(i.e., clear away all control pictureboxes}
        For Each pctrbx In FlowLayoutPanel1.Controls

            'Only clear the palcehold pics
            If TypeOf pctrbx Is PictureBox Then
                ' Removing a control while For Each walks the same collection would break the
                ' walk, so each removal restarts the loop at clr. With n pictures the panel is
                ' scanned and repainted n times.
                FlowLayoutPanel1.Controls.Remove(pctrbx)
                pctrbx.Dispose()
                FlowLayoutPanel1.Refresh()
                If FlowLayoutPanel1.Controls.Count > 0 Then GoTo clr

            End If
        Next

        'Show dialog popup
        Dim shell As Object = CreateObject("WScript.Shell")
        ' The popup closes after 2 seconds and appears even when the panel held no pictures.
        shell.Popup("ALL images cleared away from present view.", 2, "Operation complete")
    End Sub

    Private Sub ClrSlctdImgsMenu_Click(sender As System.Object, e As System.EventArgs) Handles ClrSlctdMenuI.Click

clsc:   ' Clear images from the present view
        '(i.e., clear away all control pictureboxes}
        For Each pctrbx In FlowLayoutPanel1.Controls
            'Only clear the selected images
            If TypeOf pctrbx Is PictureBox Then
                If pctrbx.borderstyle = BorderStyle.Fixed3D Then
                    ' Like ClrAlMenu_Click, each removal restarts the scan from the first control.
                    ' It ends only after a pass finds no selected picture, and unselected pictures
                    ' stay.
                    FlowLayoutPanel1.Controls.Remove(pctrbx)
                    pctrbx.Dispose()
                    FlowLayoutPanel1.Refresh()
                    If FlowLayoutPanel1.Controls.Count > 0 Then GoTo clsc
                End If

            End If
        Next
        ''Show popup
        MsgBox("Selected image(s) cleared away from present view.", MsgBoxStyle.OkOnly)

    End Sub

    ''' <summary>
    ''' The "*.*" filter lets any file be chosen. A file that is not an image fails in FromStream
    ''' and gets its own message, while the rest still load.
    ''' </summary>
    Private Sub CnvrtedImgsMenu_Click(sender As System.Object, e As System.EventArgs) Handles CnvrtedImgsMenu.Click

        'Set Default Folder
        OpenFileDialog1.Filter = "All Images|*.*"
        OpenFileDialog1.InitialDirectory = "C:\Program Files\Web Page Scraper Pro\Converted\"

        ' "64" in wnvrsn switches the start folder to Program Files (x86).
        If wnvrsn.Text.ToString = "64" Then
            OpenFileDialog1.InitialDirectory = "C:\Program Files (x86)\Web Page Scraper Pro\Converted\"
        End If

        OpenFileDialog1.FileName = ""

        'if user clicked OK
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim filePath As String

            For Each filePath In OpenFileDialog1.FileNames

                Try

                    Dim pic As New PictureBox
                    pic.SizeMode = PictureBoxSizeMode.AutoSize
                    pic.Enabled = True
                    'Add neccessary tags
                    pic.Tag = filePath.ToString
                    Using fstr = New FileStream(filePath, FileMode.Open, FileAccess.Read)
                        pic.Image = System.Drawing.Image.FromStream(fstr)
                    End Using
                    'Add tooltip capability
                    If paidBox.CheckState = CheckState.Checked Then
                        FlowoneToolTip.SetToolTip(pic, pic.Tag.ToString)
                    End If
                    ' FlowoneToolTip.Tag is overwritten for each picture and ends with the path of
                    ' the last one loaded.
                    FlowoneToolTip.Tag = pic.Tag.ToString
                    'Include the picture
                    FlowLayoutPanel1.Controls.Add(pic)
                    'Pass Click events one by one
                    'to the form no 1 handler
                    AddHandler pic.Click, AddressOf PictureBox_Click
                    AddHandler pic.MouseDown, AddressOf PictureBox_Click

                Catch ex As Exception
                    ' The substring keeps the leading backslash, so "C:\Pics\a.png" gives
                    ' "\a.png".
                    MessageBox.Show("Cannot display the image: " _
                     + filePath.Substring(filePath.LastIndexOf("\"c)) _
                      + ". You may not have permission to read the file, " _
                      + "or it may be corrupt." _
                     + vbLf + vbLf + "Reported error: " + ex.Message)
                End Try

            Next

        End If
        ' Runs whether the dialog was confirmed or cancelled.
        ViewToolStripMenuItem1.DropDown.Close()
    End Sub

    Private Sub VwCnvrtdByTypMenu_Click(sender As System.Object, e As System.EventArgs) Handles VwCnvrtdByTypMenu.Click

    End Sub

    ''' <summary>
    ''' "By Type" is the placeholder entry and loads nothing. Files match when the last three
    ''' characters of their name equal the trimmed entry, case ignored.
    ''' </summary>
    Private Sub VwCnvrtdByTypMenu_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles VwCnvrtdByTypMenu.SelectedIndexChanged

        'Set default folder
        Dim cnvrts As String = ("C:\Program Files\Web Page Scraper Pro\Converted\")
        If wnvrsn.Text.ToString = "64".ToString Then cnvrts = "C:\Program Files (x86)\Web Page Scraper Pro\Converted\"

        'Filter input to speciied 
        'extension from Converted menu ComboBox
        If VwCnvrtdByTypMenu.Text.ToString <> "By Type".ToString Then

            Dim ctr As Integer = 0
            Dim imgCnt As Integer = 0
            Dim cnvrtdDir As DirectoryInfo = New DirectoryInfo(cnvrts.ToString())
            Dim fleInfo As FileInfo
            'Set a zero value counter
            'for total number 
            'of files in a folder
            Dim fileCnt As Integer = 0

            'Check the folder for contents that have 
            'the selected file extension indicated in 
            'the Converted ComboBox and count them
            For Each fleInfo In cnvrtdDir.GetFiles()
                ' Example: "jpg" matches "a.jpg" and "A.JPG", but a four-letter entry such as
                ' "jpeg" never matches, since only three characters are compared.
                If Microsoft.VisualBasic.Right(fleInfo.ToString, 3).ToLower = Trim(VwCnvrtdByTypMenu.Text.ToString.ToLower) Then fileCnt = fileCnt + 1
            Next

            'if there are no queried extension files in a folder 
            'then notify the user and exit the method...
            If fileCnt = 0 Then
                ' Shown when no file has the chosen extension, even if the folder holds other
                ' files.
                MsgBox("This folder doesn't contain files.")
                VwCnvrtdByTypMenu.Enabled = True
                Exit Sub
            End If

            'Check the folder for contents that have 
            'the selected file extension indicated in 
            'the Converted ComboBox and copy them
            'to the FlowLayoutPanel1 control
            For Each fleInfo In cnvrtdDir.GetFiles()

                If Microsoft.VisualBasic.Right(fleInfo.ToString, 3).ToLower.ToString = Trim(VwCnvrtdByTypMenu.Text.ToString.ToLower) Then

                    Try
                        'Create and populate a PictureBox
                        'from filestream info
                        Dim pic As New PictureBox
                        pic.SizeMode = PictureBoxSizeMode.AutoSize
                        pic.Tag = fleInfo.FullName.ToString
                        Using fstr = New FileStream(fleInfo.FullName.ToString, FileMode.Open, FileAccess.Read)
                            pic.Image = System.Drawing.Image.FromStream(fstr)
                        End Using
                        If paidBox.CheckState = CheckState.Checked Then
                            FlowoneToolTip.SetToolTip(pic, pic.Tag.ToString)
                        End If
                        FlowoneToolTip.Tag = pic.Tag.ToString
                        'Add the picture boxes to the
                        'FlowLayoutPanel1 control
                        FlowLayoutPanel1.Controls.Add(pic)
                        'Assign handlers that pass the 
                        'events up to the form 1 handler
                        AddHandler pic.Click, AddressOf PictureBox_Click
                        AddHandler pic.MouseDown, AddressOf PictureBox_Click
                        'Count the number of images 
                        'in the destination folder
                        imgCnt = imgCnt + 1

                    Catch ex As Exception
                        MessageBox.Show("Cannot display the image: " + fleInfo.ToString + _
                                        ". You may not have permission to read the file, " _
                       + "or it may be corrupt." _
                       + vbLf + vbLf + "Reported error: " + ex.Message)
                    End Try

                End If

                'Count the number of files in the 
                'user selected directory with the unique extension
                ctr = ctr + 1

            Next

            'Show user contents of selected directory
            ViewToolStripMenuItem1.DropDown.Close()

            ' Shown whenever the program is unpaid, after the files are loaded.
            If paidBox.CheckState = CheckState.Unchecked Then
                MsgBox("Images appear grey until the program is purchased", MsgBoxStyle.Information)
            End If


            'if there are no queried extension files in a folder 
            'then notify the user and exit the method...
            If imgCnt = 0 Then
                MsgBox("No files copied.")
                'Notify the user if new files have been copied 
                'successfully to the FlowLayoutPanel1 control
            Else
                ' imgCnt counts only files that loaded without error, so it can be lower than
                ' fileCnt.
                MsgBox(imgCnt.ToString & " images tranferred.", MsgBoxStyle.Exclamation)

            End If

        End If


    End Sub

    Private Sub DwnldImgsMenu_Click(sender As System.Object, e As System.EventArgs) Handles DwnldImgsMenu.Click

        'Set Default Folder
        OpenFileDialog1.Filter = "All Images|*.*"
        OpenFileDialog1.InitialDirectory = "C:\Program Files\Web Page Scraper Pro\Downloads\"

        If wnvrsn.Text.ToString = "64" Then
            OpenFileDialog1.InitialDirectory = "C:\Program Files (x86)\Web Page Scraper Pro\Downloads\"
        End If

        OpenFileDialog1.FileName = ""

        'if user clicked OK
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim filePath As String

            For Each filePath In OpenFileDialog1.FileNames

                Try

                    Dim pic As New PictureBox
                    pic.Enabled = True
                    'Add neccessary tags
                    pic.Tag = filePath.ToString
                    'Set pic sizemode to accomodate multiple sizes
                    pic.SizeMode = PictureBoxSizeMode.AutoSize
                    Using fstr = New FileStream(filePath, FileMode.Open, FileAccess.Read)
                        pic.Image = System.Drawing.Image.FromStream(fstr)
                    End Using
                    'Add tooltip capability
                    If paidBox.CheckState = CheckState.Checked Then
                        FlowoneToolTip.SetToolTip(pic, pic.Tag.ToString)
                    End If
                    FlowoneToolTip.Tag = pic.Tag.ToString
                    'Include the picture
                    FlowLayoutPanel1.Controls.Add(pic)
                    'Pass Click events one by one
                    'to the form no 1 handler
                    AddHandler pic.Click, AddressOf PictureBox_Click
                    AddHandler pic.MouseDown, AddressOf PictureBox_Click

                Catch ex As Exception
                    MessageBox.Show("Cannot display the image: " _
                     + filePath.Substring(filePath.LastIndexOf("\"c)) _
                      + ". You may not have permission to read the file, " _
                      + "or it may be corrupt." _
                     + vbLf + vbLf + "Reported error: " + ex.Message)
                End Try

            Next

        End If
        ViewToolStripMenuItem1.DropDown.Close()

    End Sub

End Class
