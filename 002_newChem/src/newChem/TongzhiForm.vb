Namespace newChem
    ''' <summary>
    ''' Notice window opened at start when the feed asks for it; shows the notice page at its URL
    ''' (here through the WebBrowser stand-in of stubs/, which shows the page's text).
    ''' </summary>
    Public Class TongzhiForm
        Inherits System.Windows.Forms.Form

        Private webBrowser1 As New WebBrowser

        Public Sub New(ByVal url As String)
            webBrowser1.Dock = DockStyle.Fill
            Me.Controls.Add(webBrowser1)
            Me.Text = "通知"
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ClientSize = New Size(700, 500)
            webBrowser1.Navigate(url)
        End Sub
    End Class
End Namespace
