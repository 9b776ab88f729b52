' Lists, exports and manages downloaded images in a form whose FlowLayoutPanel1 holds one
' PictureBox per image. The two view handlers load files from a Downloads folder under Program
' Files, or under Program Files (x86) when wnvrsn shows "64", and store each file's path or source
' URL in the PictureBox Tag. A PictureBox counts as selected when its BorderStyle is Fixed3D; the
' export, wallpaper, clear and unselect handlers all read or change that shared marker. paidBox
' decides whether images are greyed and rewritten on disk and whether tooltips show paths.
' Context-menu handlers mostly forward to main-menu items through PerformClick.
Imports System.IO
Imports HtmlAgilityPack
Imports System
Imports System.Runtime.InteropServices
Imports Microsoft.Win32.Registry
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Disable Warning BC42016
    ''' <summary>
    ''' Win32 import used by SetWallpaper; VBByRefStr marshals the wallpaper path as a string buffer
    ''' for lpvParam.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function [SystemParametersInfo] _
    (ByVal uAction As Integer, _
     ByVal uParam As Integer, _
     <[MarshalAs](UnmanagedType.VBByRefStr)> ByRef lpvParam As String, _
     ByVal fuWinIni As Integer) _
    As Integer
    End Function

    ''' <summary>
    ''' Win32 action code for SystemParametersInfo that sets the desktop wallpaper.
    ''' </summary>
    Private Const SPI_SETDESKWALLPAPER As Integer = 20
#Enable Warning BC42016


    ''' <summary>
    ''' Adds every file in the Downloads folder to FlowLayoutPanel1, except names ending in "db".
    ''' When unpaid, it first converts each image to grey and overwrites the file on disk.
    ''' </summary>
    Private Sub VwAlDwnldsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VwAlDwnldsMenuItem.Click
        Dim x As String
        On Error GoTo handler

        Dim p As String = "C:\Program Files\Web Page Scraper Pro\Downloads\"

        ' The folder depends only on the text of wnvrsn; any value other than "64" keeps the
        ' Program Files path.
        If wnvrsn.Text.ToString = "64".ToString Then
            p = "C:\Program Files (x86)\Web Page Scraper Pro\Downloads\"
        End If

        Dim b As Int32 = 0
        Dim imgCnt As Integer = 0

        Dim dirInfo As New IO.DirectoryInfo(p.ToString)

        Dim sFiles As IO.FileInfo
        Dim fileCnt As Int32 = 0

        ' This counting pass includes "db" files, so fileCnt is 0 only for an empty folder.
        For Each sFiles In dirInfo.GetFiles
            fileCnt += 1
        Next

        If fileCnt = 0 Then
            MsgBox("This folder doesn't contain files.")
            VwAlCnvrtdMenu.Enabled = True
            Exit Sub
        End If

        x = "C:\Program Files\Web Page Scraper Pro\Downloads\"
        If wnvrsn.Text.ToString = "64".ToString Then
            x = "C:\Program Files (x86)\Web Page Scraper Pro\Downloads\".ToString
        End If


        For Each sFiles In dirInfo.GetFiles

            ' The test is on the last two characters and is case-sensitive.
            If Not Strings.Right(sFiles.ToString, 2) = "db".ToString Then

                ' The name is split into all but its last three characters and those three, then
                ' rejoined, so newnm1 equals the file name; for "cat.png" that is "cat." plus
                ' "png".
                Dim Length1 = Len(sFiles.Name)
                Length1 -= 3
                Dim l7Char1 = Strings.Left(sFiles.Name, Length1)

                Dim r3Name1 = Strings.Right(sFiles.ToString, 3).ToString
                Dim newnm1 = (l7Char1 & r3Name1.ToString)

                'reset for each pass
                Dim FileExt As String = (Strings.Right(sFiles.ToString, 3))
                Dim pth As String = (x & newnm1.ToString)

                Dim imgobj As New PictureBox
                imgobj.SizeMode = PictureBoxSizeMode.AutoSize
                imgobj.Tag = (x & newnm1.ToString)

                ' The stream is read here; in the unpaid branch it must be closed before the same
                ' path is deleted and rewritten.
                Dim fs As New System.IO.FileStream(pth.ToString, IO.FileMode.Open, IO.FileAccess.Read)
                imgobj.Image = Image.FromStream(fs)

                'if payment not checked
                If paidBox.CheckState = CheckState.Unchecked Then

                    ' New Bitmap copies the pixels, so grayImg does not depend on fs once that
                    ' stream is closed.
                    Dim grayImg As New Bitmap(imgobj.Image)
                    Dim intX As Integer
                    Dim intY As Integer
                    Dim intAverage As Integer

                    For intX = 0 To grayImg.Width - 1
                        For intY = 0 To grayImg.Height - 1
                            ' CInt makes the sum an Integer, so three bytes near 255 cannot
                            ' overflow; for R=200, G=100, B=30 the average is 330 \ 3 = 110.
                            intAverage = (CInt(grayImg.GetPixel(intX, intY).R) + grayImg.GetPixel(intX, intY).G + grayImg.GetPixel(intX, intY).B) \ 3
                            grayImg.SetPixel(intX, intY, Color.FromArgb(intAverage, intAverage, intAverage))
                        Next
                    Next

                    imgobj.Image = grayImg

                    fs.Close()

                    If System.IO.File.Exists(pth.ToString) Then
                        System.IO.File.Delete(pth.ToString)
                    End If

                    ' The save format is chosen by the lowercased three-character extension, so
                    ' "PNG" and "png" both save as Png.
                    If FileExt.ToString.ToLower = "bmp" Then
                        grayImg.Save(pth, System.Drawing.Imaging.ImageFormat.Bmp)
                    End If

                    If FileExt.ToString.ToLower = "gif" Then
                        grayImg.Save(pth, System.Drawing.Imaging.ImageFormat.Gif)
                    End If

                    If FileExt.ToString.ToLower = "jpg" Then
                        grayImg.Save(pth, System.Drawing.Imaging.ImageFormat.Jpeg)
                    End If

                    If FileExt.ToString.ToLower = "png" Then
                        grayImg.Save(pth, System.Drawing.Imaging.ImageFormat.Png)
                    End If

                End If

                'if paid for
                If paidBox.CheckState = CheckState.Checked Then
                    ' The full path appears as a tooltip only when paidBox is checked.
                    FlowoneToolTip.SetToolTip(imgobj, imgobj.Tag.ToString)
                End If

                ' The tooltip's Tag is overwritten on each pass and ends up holding the last
                ' image's path.
                FlowoneToolTip.Tag = imgobj.Tag.ToString

                FlowLayoutPanel1.Controls.Add(imgobj)

                ' A mouse click raises both MouseDown and Click, so PictureBox_Click is called twice for one
                ' click.
                AddHandler imgobj.Click, AddressOf PictureBox_Click
                AddHandler imgobj.MouseDown, AddressOf PictureBox_Click

                ' imgCnt and b count only files that passed the "db" test and were displayed.
                imgCnt += 1
                b += 1

            End If

        Next

        VwAlDwnldsMenuItem.Enabled = True

        If paidBox.CheckState = CheckState.Unchecked Then
            MsgBox("Images appear grey until the program is purchased", MsgBoxStyle.Information)
        End If

        If imgCnt = 0 Then
            MsgBox("No files copied.")
            Exit Sub
        End If

        MsgBox(imgCnt.ToString & " images in view.", MsgBoxStyle.Exclamation)
        Exit Sub

' Any error skips the remaining files; pictures already added stay in the panel.
handler:
        Err.Clear()
        VwAlCnvrtdMenu.Enabled = True
        MsgBox("Error. Try a different file or file and extension name.")

    End Sub

    Private Sub VwDwnldsBytypMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VwDwnldsBytypMenu.Click
    End Sub

    ''' <summary>
    ''' Shows only files whose last three characters, lowercased, equal the trimmed, lowercased menu
    ''' text; for example "jpg" matches "Photo.JPG".
    ''' </summary>
    Private Sub VwDwnldsBytypMenu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VwDwnldsBytypMenu.SelectedIndexChanged

        Dim p As String = "C:\Program Files\Web Page Scraper Pro\Downloads\"

        If wnvrsn.Text.ToString = "64".ToString Then
            p = "C:\Program Files (x86)\Web Page Scraper Pro\Downloads\"
        End If

        Dim b As Int32 = 0
        Dim imgCnt As Integer = 0

        Dim dirInfo As New IO.DirectoryInfo(p.ToString)

        Dim sFiles As IO.FileInfo
        Dim fileCnt As Int32 = 0

        For Each sFiles In dirInfo.GetFiles
            If Strings.Right(sFiles.ToString, 3).ToLower = Trim(VwDwnldsBytypMenu.Text.ToString.ToLower) Then
                fileCnt += 1
            End If
        Next

        ' fileCnt counts only matching files, so this also fires when the folder holds other
        ' types.
        If fileCnt = 0 Then
            MsgBox("This folder doesn't contain files.")
            VwDwnldsBytypMenu.Enabled = True
            Exit Sub
        End If

        For Each sFiles In dirInfo.GetFiles

            If Strings.Right(sFiles.ToString, 3).ToLower.ToString = Trim(VwDwnldsBytypMenu.Text.ToString.ToLower) Then
                ' Errors are caught per file, so one unreadable image is reported and the loop
                ' moves on to the next.
                Try
                    Dim imgobj As New PictureBox
                    ' Tag holds the full path, which the export and wallpaper handlers later read.
                    imgobj.Tag = sFiles.FullName.ToString
                    imgobj.SizeMode = PictureBoxSizeMode.AutoSize
                    Using fs As New System.IO.FileStream(sFiles.FullName.ToString, IO.FileMode.Open, IO.FileAccess.Read)
                        imgobj.Image = Image.FromStream(fs)
                    End Using

                    If paidBox.CheckState = CheckState.Checked Then
                        FlowoneToolTip.SetToolTip(imgobj, imgobj.Tag.ToString)
                    End If

                    FlowoneToolTip.Tag = imgobj.Tag.ToString

                    FlowLayoutPanel1.Controls.Add(imgobj)

                    AddHandler imgobj.Click, AddressOf PictureBox_Click
                    AddHandler imgobj.MouseDown, AddressOf PictureBox_Click

                    imgCnt = imgCnt + 1

                Catch ex As Exception

                    MessageBox.Show("Cannot display the image: " & sFiles.ToString & ". You may not have permission to read the file, or it may be corrupt." & vbLf & vbLf & _
           "Reported error: " & ex.Message)

                End Try

            End If
            ' b counts every file, matched or not.
            b = b + 1
        Next

        ' Closes the View drop-down after loading so the panel is visible behind the message
        ' boxes.
        ViewToolStripMenuItem1.DropDown.Close()

        If paidBox.CheckState = CheckState.Unchecked Then
            MsgBox("Images appear grey until the program is purchased", MsgBoxStyle.Information)
        End If

        If imgCnt = 0 Then
            MsgBox("No files copied.")
            Exit Sub
        End If

        MsgBox(imgCnt.ToString & " images tranferred.", MsgBoxStyle.Exclamation)

    End Sub

    ''' <summary>
    ''' Marks every picture selected, waits two seconds on the UI thread, exports the selection,
    ''' then clears it; the export reads the Fixed3D borders, so selection must come first.
    ''' </summary>
    Private Sub xprtAlmenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xprtAlmenu.Click
        SlctAlMenu.PerformClick()
        Threading.Thread.Sleep(2000)
        xprslctdMenu.PerformClick()
        UnSlctlMenu.PerformClick()
    End Sub

    ''' <summary>
    ''' Copies each selected picture's file into a folder chosen by the user, handling three kinds
    ''' of Tag: a .tmp path, an http URL and a plain file path.
    ''' </summary>
    Private Sub xprslctdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xprslctdMenu.Click
        On Error GoTo handler

        MsgBox("Please choose destination folder")
        ' If the dialog is cancelled, nothing is copied.
        If Me.FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            dstfldrTextBox.Text = Me.FolderBrowserDialog1.SelectedPath.ToString

            ' Ensures a trailing backslash so file names can be appended directly to build
            ' destination paths.
            If Not Strings.Right(dstfldrTextBox.Text, 1) = "\" Then
                dstfldrTextBox.Text = dstfldrTextBox.Text & "\"
            End If
        Else
            Exit Sub
        End If

        MsgBox("Folder " & dstfldrTextBox.Text & " selected." & vbCr & "Please standby while files are copied")

        Dim scrndir As String = "C:\Program Files\Web Page Scraper Pro\Downloads\"
        If wnvrsn.Text.ToString = "64".ToString Then
            scrndir = "C:\Program Files (x86)\Web Page Scraper Pro\Downloads\".ToString
        End If

        For Each cntrl In FlowLayoutPanel1.Controls
            If TypeOf (cntrl) Is PictureBox Then
                If cntrl.borderstyle = BorderStyle.Fixed3D Then
                    Dim tag1 As String = cntrl.Tag.ToString
                    ' A .tmp source is copied under its base name with a jpg extension; for
                    ' "C:\t\abc.tmp" intoRev is 5, basename1 is "abc.tmp", onlyth is "abc." and
                    ' the target is the destination folder plus "abc.jpg".
                    If Strings.Right(tag1.ToString, 3).ToString = "tmp".ToString Then
                        Dim intoRev As Integer
                        If tag1.Contains("/") Then intoRev = InStrRev(tag1, "/")
                        ' This test runs second, so when a Tag holds both separators the last
                        ' backslash decides the split.
                        If tag1.Contains("\") Then intoRev = InStrRev(tag1, "\")
                        Dim path = Strings.Left(tag1, intoRev)
                        Dim basename1 = Strings.Right(tag1, Len(tag1) - intoRev)
                        Dim length1 = Len(basename1)
                        length1 -= 3
                        Dim onlyth = Strings.Left(basename1, length1)
                        Dim newtag = dstfldrTextBox.Text.ToString & onlyth.ToString & "jpg".ToString
                        ' Each branch skips a file that already exists at the destination, so
                        ' nothing there is overwritten.
                        If Not System.IO.File.Exists(newtag.ToString) Then
                            System.IO.File.Copy(tag1.ToString, newtag.ToString)
                        End If
                    ElseIf Strings.Left(tag1.ToString, 4).ToString = "http".ToString AndAlso Strings.Left(Strings.Right(tag1, 4).ToString, 1).ToString = ".".ToString Then
                        Dim path = Strings.Right(tag1, Len(tag1) - InStrRev(tag1, "/"))
                        Dim newtag = dstfldrTextBox.Text.ToString & path.ToString
                        If Not System.IO.File.Exists(newtag.ToString) Then
                            System.IO.File.Copy(scrndir.ToString & path.ToString, newtag.ToString)
                        End If
                    Else
                        ' Plain paths keep their file name, the text after the last backslash.
                        Dim length As Integer = Len(tag1)
                        Dim lcation As Integer = InStrRev(tag1, "\")
                        Dim FileName = Strings.Right(tag1, (length - lcation))

                        'May have been deleted from desktop or file extension changed.
                        If System.IO.File.Exists(cntrl.tag.ToString) Then
                            If Not System.IO.File.Exists(dstfldrTextBox.Text.ToString & FileName.ToString) Then
                                ' Both source and destination paths are lowercased, so the copy
                                ' keeps a lowercase file name.
                                System.IO.File.Copy(cntrl.tag.ToString.ToLower, dstfldrTextBox.Text.ToString & FileName.ToString.ToLower)
                            End If
                        End If

                    End If
                End If
            End If
        Next

        ' The WScript.Shell popup closes by itself after two seconds, so the user does not need to
        ' dismiss it.
        CreateObject("WScript.Shell", "").Popup("Finished copying selected files to:" & vbCr & dstfldrTextBox.Text.ToString, 2, "Copy complete!")
        Exit Sub
' An error stops the remaining copies and shows its description; files already copied remain.
handler:
        MsgBox(Err.Description.ToString)
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Finds the selected PictureBox and sets its file as desktop wallpaper; a second selected
    ''' picture shows a message and stops the scan.
    ''' </summary>
    Friend Sub SetWallpaper(ByVal img As System.Drawing.Image)

        Try
            Dim scrndir As String = "C:\Program Files\Web Page Scraper Pro\Downloads\"
            If wnvrsn.Text.ToString = "64".ToString Then
                scrndir = "C:\Program Files (x86)\Web Page Scraper Pro\Downloads\".ToString
            End If
            Dim imgcntr As Integer = 0
            For Each cntrl In FlowLayoutPanel1.Controls
                If TypeOf (cntrl) Is PictureBox And cntrl.BorderStyle = BorderStyle.Fixed3D Then
                    imgcntr = imgcntr + 1
                    If imgcntr > 1 Then
                        MsgBox("Please select only one picture.", MsgBoxStyle.Information)
                        Exit Sub
                    End If

                    Dim wlppr As String = cntrl.tag.ToString
                    ' For a URL Tag, the file is looked up in the Downloads folder by the text
                    ' after the last "/".
                    If Strings.Left(cntrl.tag.ToString, 4) = "http".ToString Then
                        wlppr = scrndir & Strings.Right(cntrl.tag.ToString, Len(cntrl.tag.ToString) - InStrRev(cntrl.tag, "/"))
                    End If

                    ' The wallpaper is written to the user profile and the change is broadcast to
                    ' running windows.
                    SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, wlppr, SPIF_UPDATEINIFILE Or SPIF_SENDWININICHANGE)
                End If
            Next
        Catch ex As Exception
            MsgBox("There was an error setting the wallpaper: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Sets the wallpaper only when exactly one picture is selected; two or more give a message,
    ''' and none does nothing.
    ''' </summary>
    Private Sub StWlpprMnu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles stwllpprMenuItem.Click

        On Error GoTo L0

        Dim imgcntr As Integer = 0

        For Each cntrl In FlowLayoutPanel1.Controls
            If TypeOf (cntrl) Is PictureBox AndAlso cntrl.BorderStyle = BorderStyle.Fixed3D Then
                imgcntr = imgcntr + 1
                If imgcntr > 1 Then
                    MsgBox("Please select only one picture.", MsgBoxStyle.Information)
                    Exit Sub
                End If
            End If
            ' The LINQ count checks the whole panel, so SetWallpaper is called only when a single
            ' picture is selected; SetWallpaper then finds that picture again on its own.
            If cntrl.BorderStyle = BorderStyle.Fixed3D AndAlso FlowLayoutPanel1.Controls.OfType(Of PictureBox)().Count(Function(p) p.BorderStyle = BorderStyle.Fixed3D) = 1 Then
                SetWallpaper(cntrl.Image)
            End If

        Next
        Exit Sub

' Any runtime error in the scan ends here with a generic message.
L0:
        MsgBox("An error occured setting wallpaper to the selected image.")
        Err.Clear()

    End Sub

    ''' <summary>
    ''' Empties the address box.
    ''' </summary>
    Private Sub ClTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clrtxtButton.Click
        addressTextBox.Text = ""
    End Sub

    ''' <summary>
    ''' This and the following handlers repeat main-menu actions from the mouse menu by raising the
    ''' matching item's Click.
    ''' </summary>
    Private Sub ExprtSlctd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExprtSlctdMwsMenu1.Click
        xprslctdMenu.PerformClick()
    End Sub

    Private Sub xprtAlmMwsMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EprtAlMwseMenuItem1.Click
        xprtAlmenu.PerformClick()
    End Sub

    Private Sub CpyMwsMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CpyMwsMenu.Click
        ClpbrdCpyMenuItem.PerformClick()
    End Sub

    Private Sub ClrAlMwsMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClrAlMwsMenu.Click
        ClrAlMenu.PerformClick()
    End Sub

    Private Sub ClrSlctdMwsMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClrSlctdMwsMenu.Click


' Removing a control while For Each walks the collection would break the enumerator. After each
' removal the loop restarts here until no selected PictureBox is left. Unselected pictures and
' other control types stay and end the loop.
ClrAlStart:

        For Each cntrl In FlowLayoutPanel1.Controls
            If TypeOf (cntrl) Is PictureBox AndAlso cntrl.BorderStyle = BorderStyle.Fixed3D Then
                ' Each removed picture is disposed and the panel repainted, so selected images
                ' disappear one at a time.
                Threading.Thread.Sleep(1)
                FlowLayoutPanel1.Controls.Remove(cntrl)
                cntrl.Dispose()
                Threading.Thread.Sleep(1)
                FlowLayoutPanel1.Refresh()
                If FlowLayoutPanel1.Controls.Count > 0 Then
                    GoTo ClrAlStart
                End If
            End If
        Next

    End Sub

    Private Sub SlctAlMwsMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelctAlMwsMenu.Click
        SlctAlMenu.PerformClick()
    End Sub

    ''' <summary>
    ''' Deselects by setting each selected PictureBox's border back to None, the state the other
    ''' handlers treat as unselected.
    ''' </summary>
    Private Sub unSlctAlMwsMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles unSlctAlMwsMenu.Click
        For Each cntrl In FlowLayoutPanel1.Controls
            If TypeOf (cntrl) Is PictureBox Then
                If cntrl.borderstyle = BorderStyle.Fixed3D Then
                    cntrl.BorderStyle = BorderStyle.None
                End If
            End If
        Next
    End Sub

    Private Sub HlpMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HlpMenuItem.Click

        ' Show opens the window modeless, so each click opens another zHelp window.
        Dim zHlp As New zHelp
        zHlp.Show()

    End Sub

End Class
