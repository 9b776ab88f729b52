' Stand-in for Windows Script Host's WScript.Shell, a Windows COM object not to be had here:
' CreateObject("WScript.Shell") makes this class through its ProgId. Only Popup, which the program
' calls, is here.
Imports System.Runtime.InteropServices

<ProgId("WScript.Shell")>
Public Class WScriptShell

    ''' <summary>
    ''' Shows text in a window titled title, which closes itself after seconds or when OK is
    ''' pressed. Returns -1 on time-out and 1 on OK.
    ''' </summary>
    Public Function Popup(ByVal text As String, ByVal seconds As Integer, ByVal title As String) As Integer
        Using box As New Form, timeout As New Timer
            Dim message As New Label With {.Text = text, .AutoSize = True, .Location = New Point(12, 12)}
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            box.Text = title
            box.FormBorderStyle = FormBorderStyle.FixedDialog
            box.StartPosition = FormStartPosition.CenterScreen
            box.MinimizeBox = False
            box.MaximizeBox = False
            box.Controls.Add(message)
            box.Controls.Add(ok)
            box.AcceptButton = ok
            box.ClientSize = New Size(Math.Max(message.PreferredWidth + 24, 200), message.PreferredHeight + 60)
            ok.Location = New Point((box.ClientSize.Width - ok.Width) \ 2, message.Bottom + 12)
            timeout.Interval = Math.Max(seconds, 1) * 1000
            AddHandler timeout.Tick, Sub() box.Close()
            timeout.Start()
            If box.ShowDialog() = DialogResult.OK Then Return 1
            Return -1
        End Using
    End Function

End Class
