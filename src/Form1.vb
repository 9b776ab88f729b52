Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO
Imports System.Security.AccessControl

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Const SPIF_UPDATEINIFILE As Integer = &H1
    Private Const SPIF_SENDWININICHANGE As Integer = &H2
    Private Const StandardHeight As Integer = 20
    Private PrintPic As New PrintDocument

    Private components As System.ComponentModel.IContainer
    Private TextBox1 As System.Windows.Forms.TextBox
    Private ListBox1 As System.Windows.Forms.ListBox
    Private TextBox2 As System.Windows.Forms.TextBox
    Private ListBox2 As System.Windows.Forms.ListBox
    Private TextBox3 As System.Windows.Forms.TextBox
    Private FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Private CheckBox1 As System.Windows.Forms.CheckBox
    Private ToolTip1 As System.Windows.Forms.ToolTip
    Private ListBox3 As System.Windows.Forms.ListBox
    Private PrintDocument2 As System.Drawing.Printing.PrintDocument
    Private ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Private Button1 As System.Windows.Forms.Button
    Private ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Private ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripComboBox2 As System.Windows.Forms.ToolStripComboBox
    Private ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripComboBox3 As System.Windows.Forms.ToolStripComboBox
    Private ToolStripMenuItem21 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem22 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripComboBox4 As System.Windows.Forms.ToolStripComboBox
    Private ToolStripMenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem24 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem25 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem26 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem27 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem28 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem29 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Private TextBox4 As System.Windows.Forms.TextBox
    Private ToolStripMenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Private Button2 As System.Windows.Forms.Button
    Private ToolStripMenuItem33 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem34 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem35 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem36 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem37 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem38 As System.Windows.Forms.ToolStripMenuItem
    Private TextBox5 As System.Windows.Forms.TextBox
    Private TextBox6 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' InitializeComponent creates and wires the designer controls, so it has to finish before Load
    ''' or any other handler touches controls such as wnvrsn, lnksListBox or FlowLayoutPanel1.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Writes "64" when the startup path contains "x86" and "32" otherwise, and SetPermissions and
    ''' GrbImages_Click read this text to choose their folder. For a path under "C:\Program Files
    ''' (x86)\" the result is "64", so downloads go under Program Files (x86). Contains is
    ''' case-sensitive, so "X86" yields "32".
    ''' </summary>
    Public Sub wndwtest()
        If Application.StartupPath.Contains("x86") Then
            wnvrsn.Text = "64"
        Else
            wnvrsn.Text = "32"
        End If
    End Sub

    ''' <summary>
    ''' The order matters: wndwtest must set wnvrsn before SetPermissions reads it, and every size
    ''' and position is taken from the form's current Width and Height.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lnksListBox.Items.Clear()
        tmpaglnksListBox.Items.Clear()
        wndwtest()
        SetPermissions()
        ' The panel is 15 pixels narrower and 85 pixels shorter than the form, so an 800 by 600
        ' form gives a 785 by 515 panel.
        FlowLayoutPanel1.Width = Me.Width - 15
        FlowLayoutPanel1.Height = Me.Height - 85
        FlowLayoutPanel1.VerticalScroll.Visible = True
        FlowLayoutPanel1.HorizontalScroll.Visible = True

        ' Integer division centres the box and then shifts it 50 pixels right. With a form 800
        ' wide and a box 300 wide, Left is 400 - 150 + 50 = 300.
        addressTextBox.Left = Me.Width \ 2 - addressTextBox.Width \ 2 + 50
        ' The forward button sits one pixel past the box's right edge, and clrtxtButton is later
        ' placed flush against its left edge, so both follow the box's new Left.
        FrwrdButton.Left = addressTextBox.Left + addressTextBox.Width + 1
        FlowLayoutPanel1.Left = 0
        lnksListBox.Width = Me.Width - 15


        tmpaglnksListBox.Width = Me.Width - 15


        tmpfleListBox.Width = Me.Width - 15

        lnksListBox.Left = 0
        tmpaglnksListBox.Left = 0
        tmpfleListBox.Left = 0
        clrtxtButton.Left = addressTextBox.Left - clrtxtButton.Width
        ' The stacking runs top-down: tmpfleListBox goes under lnksListBox, then tmpaglnksListBox
        ' under tmpfleListBox. Each line reads the Top set by the line before it.
        tmpfleListBox.Top = lnksListBox.Top + lnksListBox.Height
        tmpaglnksListBox.Top = tmpfleListBox.Top + tmpfleListBox.Height

        ' Raises FrwrdButton's Click once, after the layout is finished, as if the user had
        ' pressed it.
        Me.FrwrdButton.PerformClick()
    End Sub

    Private Sub EmptyHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Declared without a return type, so it returns Object that holds a Uri. An absolute
    ''' partialUrl comes back unchanged. Otherwise it is resolved against baseUrl, so "img/a.png"
    ''' against a base path "/dir/page.html" gives "/dir/img/a.png" on the same host. baseUrl must
    ''' then parse as an absolute URI, or the Uri constructor throws.
    ''' </summary>
    Public Function GetAbsoluteUrl(ByVal partialUrl As String, ByVal baseUrl As String)
        Dim relativeOrAbsoluteUri As New Uri(partialUrl, UriKind.RelativeOrAbsolute)
        If relativeOrAbsoluteUri.IsAbsoluteUri = False Then
            relativeOrAbsoluteUri = New Uri(New Uri(baseUrl), partialUrl)
        End If

        Return relativeOrAbsoluteUri
    End Function

    ''' <summary>
    ''' The sender must be a PictureBox, or DirectCast throws. Control.MouseButtons holds the
    ''' buttons down at that moment, compared by equality, so a press with both buttons matches
    ''' neither branch. A right press only adds the Fixed3D border. A left press toggles between
    ''' None and Fixed3D. Any other border style is left as it is.
    ''' </summary>
    Private Sub PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim pic As PictureBox = DirectCast(sender, PictureBox)

        If MouseButtons.Right = Control.MouseButtons Then

            pic.Select()
            If pic.BorderStyle = Windows.Forms.BorderStyle.None Then

                pic.BorderStyle = BorderStyle.Fixed3D

            End If
        End If
        If MouseButtons.Left = Control.MouseButtons Then

            pic.Select()
            If pic.BorderStyle = Windows.Forms.BorderStyle.None Then

                pic.BorderStyle = BorderStyle.Fixed3D

            ElseIf pic.BorderStyle = Windows.Forms.BorderStyle.Fixed3D Then

                pic.BorderStyle = Windows.Forms.BorderStyle.None

            End If

        End If

    End Sub


    ''' <summary>
    ''' Each pixel becomes the plain average of R, G and B. For example, (200, 100, 30) gives 330 /
    ''' 3 = 110. Color.FromArgb with three arguments sets alpha to 255, so transparency is lost. The
    ''' sum over 3 never ends in .5, so CInt rounds to the nearest integer.
    ''' </summary>
    Public Function ConvertToGrayscale(ByVal source As Bitmap) As Bitmap
        'Create a blank bitmap the same size as original
        Dim newBitmap As New Bitmap(source.Width, source.Height)

        For Y As Integer = 0 To newBitmap.Height - 1
            For X As Integer = 0 To newBitmap.Width - 1
                Dim c As Color = source.GetPixel(X, Y)
                Dim gray As Integer = CInt((Convert.ToInt32(c.R) + Convert.ToInt32(c.G) + Convert.ToInt32(c.B)) / 3)
                newBitmap.SetPixel(X, Y, Color.FromArgb(gray, gray, gray))
            Next X
        Next Y

        'Return the new bitmap
        Return newBitmap
    End Function

    ''' <summary>
    ''' Creates the download folder, which does nothing if it already exists, then grants the
    ''' "Users" group Modify rights on it. On Error Resume Next lets each later step still run when
    ''' an earlier one fails, so a failed CreateDirectory still leads to the ACL calls.
    ''' </summary>
    Public Sub SetPermissions()
        ' A user without rights to make the folder or change its rights still gets the window.
        On Error Resume Next
        Dim folder As String = "C:\Program Files\Web Page Scraper Pro\Downloads"
        If wnvrsn.Text.ToString = "64".ToString Then
            folder = "C:\Program Files (x86)\Web Page Scraper Pro\Downloads"
        End If
        Directory.CreateDirectory(folder)
        ' Access rules exist only on the NT platform, so elsewhere the method stops once the
        ' folder has been made.
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Exit Sub
        Dim dInfo As New System.IO.DirectoryInfo(folder.ToString)

        Dim DirsSec As DirectorySecurity = New DirectorySecurity(folder, AccessControlSections.Access)

        ' ContainerInherit with ObjectInherit and no propagation limit makes the rule apply to the
        ' folder, its subfolders and its files, so the per-site folders that GrbImages_Click
        ' creates inherit Modify.
        DirsSec.AddAccessRule _
            (New FileSystemAccessRule("Users", FileSystemRights.Modify, InheritanceFlags.ContainerInherit _
            Or InheritanceFlags.ObjectInherit, PropagationFlags.None, AccessControlType.Allow))

        'apply the access security to our folder
        dInfo.SetAccessControl(DirsSec)

    End Sub


    ''' <summary>
    ''' Scans lnksListBox and downloads each entry whose fourth-to-last character is a dot, which
    ''' means a three-letter extension. Files go into a subfolder named after the site under the
    ''' same base folder that SetPermissions prepared.
    ''' </summary>
    Private Sub GrbImages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim mM As Integer = 1
        Dim dir As String = "C:\Program Files\Web Page Scraper Pro\Downloads\"
        If wnvrsn.Text.ToString = "64".ToString Then
            dir = "C:\Program Files (x86)\Web Page Scraper Pro\Downloads\".ToString
        End If
        For Each Entry As String In Me.lnksListBox.Items
            If Strings.Left(Strings.Right(Entry, 4).ToString, 1).ToString = ".".ToString Then
                Dim srchbackslsh As Integer = InStr(9, Entry, "/")
                srchbackslsh = srchbackslsh - 1

                Dim Pagestrng As String = Strings.Left(Entry, srchbackslsh)
                Dim folderName As String = Strings.Left(Pagestrng, Len(Pagestrng) - 4)
                Dim nxtperiod As Integer = InStrRev(folderName, ".")

                folderName = Strings.Right(folderName, Len(folderName) - nxtperiod)

                If Directory.Exists(dir & folderName) Then
                Else
                    Directory.CreateDirectory(dir & folderName)
                End If

                Dim rtpglngth As Integer = Len(Entry.ToString)
                ' The file name is everything after the last slash, so ".../pics/cat.jpg" gives
                ' "cat.jpg".
                Dim strtname As Integer = InStrRev(Entry, "/")
                Dim nmlngth As Integer = rtpglngth - strtname


                Dim fleNme As String

                fleNme = Strings.Right(Entry.ToString, nmlngth)


                ' Files that already exist are skipped, so running it again fetches only the
                ' missing ones.
                If System.IO.File.Exists(dir.ToString + folderName + "\" + fleNme) Then

                ElseIf System.IO.File.Exists(dir.ToString + folderName + "\" + fleNme) Then
                Else
                    ' DownloadFile is synchronous, so the window waits for each file. A failed
                    ' download throws, which ends the loop before the completion message.
                    My.Computer.Network.DownloadFile(Entry.ToString, dir + folderName + "\" + fleNme)

                End If

            End If


            mM += 1

        Next

        MsgBox("Download complete!", MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>
    ''' Copies into addressTextBox the LocationURL of each shell window whose location starts with
    ''' "http", which includes "https". Each match overwrites the last one, so the final matching
    ''' window wins, and windows with other locations are ignored.
    ''' </summary>
    Private Sub FrmtCurrntWbPgBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim shwinds As New SHDocVw.ShellWindows
        ' Create instance of Microsoft Internet Controls
        For Each ie As Object In shwinds
            ' Get each instance of IE
            If Strings.Left(ie.LocationURL, 4) = "http".ToString Then addressTextBox.Text = ie.LocationURL
        Next
    End Sub

    Private Sub Test_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub
    ''' <summary>
    ''' Clipboard.SetText rejects Nothing, so an empty selection is skipped, while any real
    ''' selection replaces the clipboard text.
    ''' </summary>
    Private Sub lnksListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnksListBox.SelectedIndexChanged
        If lnksListBox.SelectedItem IsNot Nothing Then Clipboard.SetText(lnksListBox.SelectedItem.ToString)

    End Sub

    ''' <summary>
    ''' Same clipboard copy as lnksListBox, and it likewise skips an empty selection.
    ''' </summary>
    Private Sub tmpaglnksListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmpaglnksListBox.SelectedIndexChanged
        If tmpaglnksListBox.SelectedItem IsNot Nothing Then Clipboard.SetText(tmpaglnksListBox.SelectedItem.ToString)

    End Sub

    Private Sub HideFolderListsBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        lnksListBox.Visible = False
        tmpaglnksListBox.Visible = False
        tmpfleListBox.Visible = False

    End Sub

    ''' <summary>
    ''' Only an Unchecked paidBox blocks the lists. A Checked or Indeterminate state shows all three
    ''' lists again.
    ''' </summary>
    Private Sub ShowFolderListsBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If paidBox.CheckState = CheckState.Unchecked Then
            MsgBox("You must buy Web Page Scraper Pro online to access this feature!", MsgBoxStyle.Exclamation, Nothing)
            Return
        Else
            tmpaglnksListBox.Visible = True
            lnksListBox.Visible = True
            tmpfleListBox.Visible = True
        End If

    End Sub

End Class
