Imports System.IO
Imports newChem

Public Class Form1Tests
    Private Shared Function NewForm() As Form1
        Dim f As New Form1()
        CallPriv(f, "Province")
        Return f
    End Function

    <Fact>
    Public Sub XorCodecProgramPrintsScrambledAndRestoredValues()
        Dim p As New Process()
        p.StartInfo = New ProcessStartInfo("mono", """" & GetType(dorravan.eny).Assembly.Location & """")
        p.StartInfo.UseShellExecute = False
        p.StartInfo.RedirectStandardOutput = True
        p.Start()
        Dim lines() As String = p.StandardOutput.ReadToEnd().Split(New String() {Environment.NewLine}, StringSplitOptions.None)
        p.WaitForExit()
        Assert.Equal("12345.1234567", lines(1))
        Assert.Equal("你好!Hello World", lines(3))
        Assert.Equal(dorravan.eny.encrypt("你好!Hello World"), lines(2))
    End Sub

    <Fact>
    Public Sub IniValueIsWrittenAndReadBack()
        Dim dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(dir)
        Dim f As New Form1()
        Dim ini As String = dir & "\Def.ini"
        f.IniWriteValue("Default", "Today", "2026-12-15", ini)
        f.IniWriteValue("Default", "Other", "x", ini)
        f.IniWriteValue("Default", "Today", "2026-12-16", ini)
        Assert.Equal("2026-12-16", f.IniReadValue("Default", "Today", ini))
        Assert.Equal("x", f.IniReadValue("Default", "Other", ini))
        Assert.Equal("", f.IniReadValue("Default", "Missing", ini))
        Assert.True(File.Exists(Path.Combine(dir, "Def.ini")))
    End Sub
End Class
