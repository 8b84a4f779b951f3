' Stand-in for the web browser ActiveX control (AxSHDocVw). A browser is a renderer that cannot be
' hosted here: Navigate fetches the page with WebRequest and shows its text, tags removed.
Namespace AxSHDocVw

    Public Class AxWebBrowser
        Inherits TextBox
        Implements System.ComponentModel.ISupportInitialize

        Public Property OcxState As AxHost.State
        Public Property LocationURL As String

        Public Sub New()
            Multiline = True
            [ReadOnly] = True
            ScrollBars = ScrollBars.Vertical
        End Sub

        Public Sub Navigate(ByVal url As String)
            LocationURL = url
            Try
                Dim request As System.Net.WebRequest = System.Net.WebRequest.Create(url)
                request.ConnectionGroupName = "browser" ' its own connections, as a browser has
                Using response = request.GetResponse(),
                      reader As New System.IO.StreamReader(response.GetResponseStream())
                    Dim html As String = reader.ReadToEnd()
                    html = System.Text.RegularExpressions.Regex.Replace(html, "<(br|/p|/li|/h\d|/tr)[^>]*>", vbCrLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                    Text = System.Net.WebUtility.HtmlDecode(System.Text.RegularExpressions.Regex.Replace(html, "<[^>]+>", "")).Trim()
                End Using
            Catch ex As Exception
                Text = ex.Message
            End Try
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
