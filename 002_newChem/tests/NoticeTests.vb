Imports System.Xml
Imports newChem

Public Class NoticeTests
    <Fact>
    Public Sub FindXmlNode3GivesTheNodeTextOrEmpty()
        Dim xd As New XmlDocument()
        xd.LoadXml("<Tongzhi><化学物质技术判别系统>t</化学物质技术判别系统></Tongzhi>")
        Assert.Equal("t", Tool.FindXmlNode3(xd, "Tongzhi/化学物质技术判别系统"))
        ' A path with no matching node yields an empty string, not Nothing, so callers can compare
        ' the result directly.
        Assert.Equal("", Tool.FindXmlNode3(xd, "Tongzhi/HXWZJSPBurl"))
    End Sub

    <Fact>
    Public Sub ClosingTheStructureViewerEnablesTheMainWindowAgain()
        Dim f As New Form1()
        f.f结构式PictureBox.Image = New Bitmap(20, 20)
        ' Double-clicking the structure picture opens a Form3 and disables this window until that
        ' viewer closes; Single also fails if none or several are open.
        CallPriv(f, "f结构式PictureBox_DoubleClick", f, EventArgs.Empty)
        Assert.False(f.Enabled)
        Dim viewer As Form3 = Application.OpenForms.OfType(Of Form3)().Single()
        viewer.Close()
        Assert.True(f.Enabled)
    End Sub
End Class
