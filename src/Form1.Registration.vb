Imports System.IO
Imports System.Net
Imports HtmlAgilityPack
Imports System.IO.Path
Imports System.Runtime.InteropServices
Imports System.Drawing.Color
Imports System.ComponentModel
Imports Microsoft
Imports System.Security.Permissions
Imports Microsoft.Win32
Imports System.Security.Cryptography

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the key file name that checkforuser builds and remotelookup reads, so the two methods
    ''' share their state through this box.
    ''' </summary>
    Friend WithEvents localregval As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Runs on every change of txtTime, whose text is converted to an Integer and so must hold a
    ''' whole number; when it reads 2 the registration check runs, and at 10 or more the form is
    ''' re-enabled once paidBox is checked.
    ''' </summary>
    Private Sub txtTime_TextChanged(sender As Object, e As EventArgs) Handles txtTime.TextChanged
        Dim tim As Integer = txtTime.Text
        If tim = 2 Then
            Call checkforuser()
        End If
        ' paidBox is checked only by a successful remotelookup, so without a verified key Timer1
        ' keeps running and the form stays as it is.
        If tim >= 10 And paidBox.CheckState = CheckState.Checked Then
            Me.Enabled = True
            Timer1.Stop()
            Timer1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' With no key stored under the current user, it minimizes the window and asks whether to go on
    ''' unregistered. With a key, it stores the key followed by ".txt" in localregval (key ABC gives
    ''' "ABC.txt") and looks it up remotely.
    ''' </summary>
    Sub checkforuser()
        Dim RegKey2 As Microsoft.Win32.RegistryKey
        RegKey2 = Registry.CurrentUser.OpenSubKey("SOFTWARE\\Web Page Scraper Pro\\TheUserIs", False)
        If RegKey2 Is Nothing Then
            Me.WindowState = FormWindowState.Minimized
            Dim check As String = "http://www.vendor.example/WebPageScraperPro.html"
            Dim scraper As String = "No program key found! Are you sure you want to" & vbCr & "continue unregistered? You can register online instantly."
            Dim noup
            Dim downup
            noup = "Continue Unregistered?"
            downup = MsgBoxStyle.YesNo
            ' The question asks whether to continue unregistered, so "No" opens the purchase page
            ' and "Yes" just returns.
            If MsgBox(scraper, downup, noup) = vbNo Then
                Process.Start(check)
            Else
                Exit Sub
            End If
        Else
            ' The default 0 turns a missing value into "0", which the check below treats like an
            ' empty key, so no request is made.
            Dim number As String = RegKey2.GetValue("091trh7wq3z", 0).ToString()
            RegKey2.Close()
            Dim rerd As String = number.ToString & ".txt"
            localregval.text = ""
            localregval.Text = rerd
            ' A blank key (secure1 stores the trimmed text) also skips the lookup.
            If number <> "" Then
                If number <> "0" Then
                    Call remotelookup()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' A key counts as valid only if the server serves a file with that name. The file is saved
    ''' into the program folder and paidBox is checked. Any error jumps to nextfile and leaves
    ''' paidBox unchecked.
    ''' </summary>
    Sub remotelookup()

        Dim mainpathserver As String = "http://www.vendor.example/".ToString
        On Error GoTo nextfile
        Dim doesthisfileexist As String
        doesthisfileexist = localregval.Text
        Dim addressser As String = (mainpathserver.ToString & doesthisfileexist.ToString) 'combine address server with file name
        Dim address As String = ("C:\Program Files\Web Page Scraper Pro\" & doesthisfileexist.ToString) 'combine address with file name
        ' A wnvrsn of "64" selects the x86 Program Files folder.
        If wnvrsn.Text.ToString = "64".ToString Then
            address = ("C:\Program Files (x86)\Web Page Scraper Pro\" & doesthisfileexist.ToString)
        End If
        Dim programFolder As String = Path.GetFullPath(If(wnvrsn.Text.ToString = "64".ToString, "C:\Program Files (x86)\Web Page Scraper Pro\", "C:\Program Files\Web Page Scraper Pro\"))
        ' A name such as "..\x.txt" resolves to "C:\Program Files\x.txt", which lies outside the
        ' program folder, so the method returns before any request is sent.
        If Not Path.GetFullPath(address).StartsWith(programFolder, StringComparison.OrdinalIgnoreCase) Then
            Exit Sub
        End If
        Dim myHttpWebRequest1 As HttpWebRequest = CType(WebRequest.Create(addressser), HttpWebRequest) 'Create a new request to the above URI.  The default is a GET request.
        Dim myHttpWebResponse1 As HttpWebResponse = CType(myHttpWebRequest1.GetResponse(), HttpWebResponse) 'Get the response from the Internet resource.
        Dim receiveStream As Stream = myHttpWebResponse1.GetResponseStream() 'Get the response stream into a reader.
        Dim readBuffSize As Integer = 100000 ' Make sure this set is larger than your text file incase you use line feeds.
        Dim buffer(readBuffSize) As Byte
        Dim leftToRead As Integer = buffer.Length
        Dim startingPosition As Integer = 0
        ' Read may return fewer bytes than asked, so it loops until the stream ends or the buffer
        ' is full; startingPosition ends as the total received.
        While leftToRead > 0
            Dim bytesRead As Integer = receiveStream.Read(buffer, startingPosition, leftToRead)
            If bytesRead = 0 Then Exit While
            startingPosition += bytesRead
            leftToRead -= bytesRead
        End While
        Dim fstr As System.IO.FileStream = New System.IO.FileStream(address.ToString, IO.FileMode.OpenOrCreate, IO.FileAccess.Write) 'Assing filestream to write the file from the HTTP request 
        fstr.Write(buffer, 0, startingPosition) 'Write the file to the program folder
        receiveStream.Close() 'Close the connection to the HTTP part
        fstr.Close() 'Close the connection to the file
        ' Reached only when the download and write raised no error; txtTime_TextChanged relies on
        ' this mark.
        paidBox.CheckState = CheckState.Checked
        Exit Sub
' A failed request, such as a missing file on the server, lands here and the key stays unverified.
nextfile:
        Err.Clear()

    End Sub

    Private Sub BuyNowMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuyNowMenuItem.Click
        Process.Start("http://www.vendor.example/WebPageScraperPro.html")
    End Sub

    Private Sub AboutMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutMenuItem.Click
        MsgBox(Me.Text)
    End Sub

    ''' <summary>
    ''' secure1 only stores the key; it is checked the next time checkforuser runs.
    ''' </summary>
    Private Sub UnlckMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnlckMenuItem.Click
        Dim obj As New secure1
        obj.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Owned components are released only on an explicit Dispose, and the Finally ensures
            ' the base form is disposed even if that throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
