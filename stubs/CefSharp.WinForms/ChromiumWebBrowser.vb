' Stand-in for CefSharp's ChromiumWebBrowser, a Chromium renderer that no package registry serves here.
' It renders nothing: it shows the text of the page it is given, or the message of the error that
' kept the page from being fetched, so that the program's Order tab runs.
Namespace CefSharp.WinForms
    Public Class ChromiumWebBrowser
        Inherits System.Windows.Forms.TextBox

        Public Sub New()
            Multiline = True
            [ReadOnly] = True
        End Sub

        Public Sub Load(url As String)
            Try
                Text = New System.Net.WebClient().DownloadString(url)
            Catch ex As Exception
                Text = ex.Message
            End Try
        End Sub
    End Class
End Namespace

Namespace CefSharp
    Public Module WebBrowserExtensions
        <System.Runtime.CompilerServices.Extension()>
        Public Sub LoadHtml(browser As WinForms.ChromiumWebBrowser, html As String, base64Encode As Boolean)
            browser.Text = html
        End Sub
    End Module
End Namespace
