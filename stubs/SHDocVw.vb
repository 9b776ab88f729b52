' Stand-in for Internet Explorer's SHDocVw.ShellWindows, a Windows COM library not to be had here.
' Its open browser windows are the non-empty lines of the text file that the environment variable
' SHELLWINDOWS names, one address a line; without it there are none.
Namespace Global.SHDocVw

    Public Class ShellWindows
        Implements IEnumerable

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim windows As New List(Of InternetExplorer)
            Dim listFile As String = Environment.GetEnvironmentVariable("SHELLWINDOWS")
            If Not String.IsNullOrEmpty(listFile) AndAlso IO.File.Exists(listFile) Then
                For Each line As String In IO.File.ReadAllLines(listFile)
                    If line.Trim <> "" Then windows.Add(New InternetExplorer With {.LocationURL = line.Trim})
                Next
            End If
            Return windows.GetEnumerator()
        End Function
    End Class

    Public Class InternetExplorer
        Public Property LocationURL As String
    End Class

End Namespace
