Imports System.IO
Imports newChem

Public Class Form1Tests
    ''' <summary>
    ''' A main window whose province list is filled, as Form1_Load leaves it.
    ''' </summary>
    Friend Shared Function NewForm() As Form1
        Dim f As New Form1()
        ' Province fills the province list, which Fill needs before it can select 北京市 and 西城区.
        CallPriv(f, "Province")
        Return f
    End Function

    Friend Shared Function Ctl(ByVal f As Form1, ByVal name As String) As Object
        ' Returns Object, so callers reach Text, Checked or FormtStrRead through late binding and
        ' a wrong control name only fails at run time.
        Return GetPriv(f, name)
    End Function

    ''' <summary>
    ''' Fills both tabs with a report that passes PrintV.
    ''' </summary>
    Friend Shared Sub Fill(ByVal f As Form1)
        Ctl(f, "f单位名称TextBox").Text = "Acme 化工有限公司"
        Ctl(f, "f第一联系人TextBox").Text = "张三"
        Ctl(f, "f首选EmailTextBox").Text = "zhang.san@example.com"
        Ctl(f, "f国家ComboBox").SelectedIndex = 0
        ' The city box is never set here; it keeps whatever selecting the province gives it, and
        ' the read-back expects 市辖区.
        Ctl(f, "f省ComboBox").SelectedItem = "北京市"
        Ctl(f, "f地区ComboBox").SelectedItem = "西城区"
        Ctl(f, "f地址TextBox").Text = "西大街 1 号"
        Ctl(f, "f邮编TextBox").Text = "100032"
        Ctl(f, "f电话区号TextBox").Text = "010"
        Ctl(f, "f首选联系电话TextBox").Text = "12345678"
        Ctl(f, "f首选传真号码TextBox").Text = "87654321"
        Ctl(f, "radioButton3").Checked = True
        Ctl(f, "f备注textBox1").Text = "enterprise note"
        Ctl(f, "CAStextBox2").Text = "7732-18-5"
        Ctl(f, "f中文化学名RTFRichTextBox").FormtStrRead("水")
        Ctl(f, "f英文化学名RTFRichTextBox").FormtStrRead("dihydrogen oxide")
        Ctl(f, "f化学分子式RTFRichTextBox").FormtStrRead("H2下标O")
        Ctl(f, "infotextBox2").Text = "substance note"
        Dim bm As New Bitmap(40, 30)
        ' The blue block covers x 5 to 24 and y 5 to 14, so the pixel at (15, 10) checked later
        ' lies inside it.
        Graphics.FromImage(bm).FillRectangle(Brushes.Blue, 5, 5, 20, 10)
        Ctl(f, "f结构式PictureBox").Image = bm
    End Sub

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
        ' The path is joined with a backslash, yet the final assertion expects the file in dir
        ' under the platform's own path.
        Dim ini As String = dir & "\Def.ini"
        f.IniWriteValue("Default", "Today", "2026-12-15", ini)
        f.IniWriteValue("Default", "Other", "x", ini)
        ' Writing the same key again must replace the value, not add a second entry, and the other
        ' key must survive.
        f.IniWriteValue("Default", "Today", "2026-12-16", ini)
        Assert.Equal("2026-12-16", f.IniReadValue("Default", "Today", ini))
        Assert.Equal("x", f.IniReadValue("Default", "Other", ini))
        ' A key that is absent reads as the empty string, not Nothing.
        Assert.Equal("", f.IniReadValue("Default", "Missing", ini))
        Assert.True(File.Exists(Path.Combine(dir, "Def.ini")))
    End Sub

    <Fact>
    Public Sub SavedReportIsReadBackIntoEveryField()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".cx")
        Dim f As Form1 = NewForm()
        Fill(f)
        f.dataFile = file
        CallPriv(f, "Save")
        ' The email's user part must not appear as plain text in the saved file.
        Assert.DoesNotContain("zhang", IO.File.ReadAllText(file))

        Dim g As Form1 = NewForm()
        g.dataFile = file
        CallPriv(g, "ViewTob")
        ' ViewTob and then OpenT together fill every field of the new form from the file.
        CallPriv(g, "OpenT")
        For Each name As String In New String() {"f单位名称TextBox", "f第一联系人TextBox", "f首选EmailTextBox", "f国家ComboBox", _
            "f省ComboBox", "f市ComboBox", "f地区ComboBox", "f地址TextBox", "f邮编TextBox", "f电话区号TextBox", _
            "f首选联系电话TextBox", "f首选传真号码TextBox", "f备注textBox1", "CAStextBox2", "infotextBox2"}
            Assert.Equal(Ctl(f, name).Text, Ctl(g, name).Text)
        Next
        Assert.Equal("市辖区", Ctl(g, "f市ComboBox").Text)
        Assert.True(Ctl(g, "radioButton3").Checked)
        For Each name As String In New String() {"f中文化学名RTFRichTextBox", "f英文化学名RTFRichTextBox", "f化学分子式RTFRichTextBox"}
            Assert.Equal(Ctl(f, name).FormtStrSave(), Ctl(g, name).FormtStrSave())
        Next
        Dim pic As Bitmap = Ctl(g, "f结构式PictureBox").Image
        Assert.Equal(New Size(40, 30), pic.Size)
        ' Thresholds rather than exact colour equality check that the image came back with its
        ' blue block.
        Assert.True(pic.GetPixel(15, 10).B > 200 AndAlso pic.GetPixel(15, 10).R < 60)
        ' Loading a report leaves sn empty.
        Assert.Equal("", GetPriv(g, "sn"))

        Ctl(f, "radioButton1").Checked = True
        CallPriv(f, "Save")
        ' ViewTob alone reloads the saved radio choice, and the earlier choice must be cleared.
        CallPriv(g, "ViewTob")
        Assert.True(Ctl(g, "radioButton1").Checked)
        Assert.False(Ctl(g, "radioButton3").Checked)
    End Sub

    <Fact>
    Public Sub FileNameTooWideForTheLabelIsShortened()
        Dim f As New Form1()
        ' With these limits none of the text fits, and the result is the bare ellipsis.
        Assert.Equal("...", f.StringFormat(f.Font, "文件名称:a.gif; 文件长度:5 KB", 1, 5))
    End Sub
End Class
