' A stand-in for the WebBrowser control, for running the client here: Mono on Debian has no HTML
' engine, and its WebBrowser throws when a dialog disables the window around it. This one keeps
' the page it is given and shows the page's text, without rendering it.
Imports System.Text.RegularExpressions
Namespace newChem
    Public Class WebBrowser
        Inherits TextBox

        Private html As String = ""

        Public Sub New()
            Multiline = True
            [ReadOnly] = True
            ScrollBars = ScrollBars.Vertical
            BackColor = Color.White
        End Sub

        ''' <summary>
        ''' The page; setting it shows its text, one table row or block per line.
        ''' </summary>
        Public Property DocumentText() As String
            Get
                Return html
            End Get
            Set(ByVal value As String)
                html = value
                Dim s As String = Regex.Replace(value, "<style.*?</style>", "", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "</(tr|p|h\d|div)>|<br\s*/?>", vbCrLf, RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "</td>", "  ", RegexOptions.IgnoreCase)
                Text = Net.WebUtility.HtmlDecode(Regex.Replace(s, "<[^>]*>", ""))
            End Set
        End Property

        ''' <summary>
        ''' Shows the page at url.
        ''' </summary>
        Public Sub Navigate(ByVal url As String)
            Using client As New Net.WebClient()
                client.Encoding = System.Text.Encoding.UTF8
                DocumentText = client.DownloadString(url)
            End Using
        End Sub
    End Class
End Namespace
