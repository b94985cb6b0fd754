Imports System.IO
Imports System.Drawing.Printing
Imports newChem

Public Class PrintTests
    ''' <summary>
    ''' Returns text naming each missing or invalid entry, or an empty string when the report may
    ''' print.
    ''' </summary>
    Private Shared Function PrintV(ByVal f As Form1) As String
        Return CallPriv(f, "PrintV")
    End Function

    <Fact>
    Public Sub PageCarriesACode39BarcodeOfTheSN()
        Dim f As Form1 = Form1Tests.NewForm()
        Form1Tests.Fill(f)
        SetPriv(f, "sn", "CX7K2M9P251215103045")
        Dim bm As New Bitmap(2550, 3300)
        Dim g As Graphics = Graphics.FromImage(bm)
        g.Clear(Color.White)
        ' A 2550 by 3300 bitmap scaled by 3 spans 850 by 1100 page units, the page bounds passed
        ' below, so the whole page is drawn at three pixels per unit.
        g.ScaleTransform(3, 3)
        Dim e As New PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), New PageSettings())
        CallPriv(f, "printDocument1_PrintPage", f, e)
        Dim png As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".png")
        ' Only the top 140 pixels, about 47 page units, are decoded, so the barcode has to be
        ' drawn near the top of the page.
        bm.Clone(New Rectangle(0, 0, 2550, 140), bm.PixelFormat).Save(png, Imaging.ImageFormat.Png)
        Dim p As New Process()
        ' zbarimg must be on the PATH; --raw prints only the decoded data and -q drops its status
        ' lines.
        p.StartInfo = New ProcessStartInfo("zbarimg", "--raw -q " & png)
        p.StartInfo.UseShellExecute = False
        p.StartInfo.RedirectStandardOutput = True
        p.Start()
        Dim decoded As String = p.StandardOutput.ReadToEnd().Trim()
        p.WaitForExit()
        Assert.Equal("CX7K2M9P251215103045", decoded)
        Assert.Equal("CX7K2M9P251215103045", GetPriv(f, "strPrintSN"))
    End Sub

    <Fact>
    Public Sub PrintVAcceptsAFilledReportAndNamesWhatIsMissing()
        Dim f As Form1 = Form1Tests.NewForm()
        Form1Tests.Fill(f)
        Assert.Equal("", PrintV(f))
        ' A blank CAS number, the "(未知)" marker and a valid number are all accepted.
        For Each cas As String In New String() {"", "(未知)", "50-00-0"}
            Form1Tests.Ctl(f, "CAStextBox2").Text = cas
            Assert.Equal("", PrintV(f))
        Next
        Form1Tests.Ctl(f, "radioButton1").Checked = True
        Assert.Equal("", PrintV(f))
        Form1Tests.Ctl(f, "radioButton1").Checked = False
        ' 7732-18-5 has the right CAS check digit: 8×1+1×2+2×3+3×4+7×5+7×6 = 105, which ends in 5,
        ' so 7732-18-4 is rejected.
        Form1Tests.Ctl(f, "CAStextBox2").Text = "7732-18-4"
        Assert.Contains("CAS号", PrintV(f))
        Form1Tests.Ctl(f, "CAStextBox2").Text = "7732-18-5"
        Form1Tests.Ctl(f, "f首选EmailTextBox").Text = "zhang.san@"
        Assert.Contains("电子邮件地址格式不正确", PrintV(f))
        Form1Tests.Ctl(f, "f首选EmailTextBox").Text = ""
        Form1Tests.Ctl(f, "f化学分子式RTFRichTextBox").FormtStrRead("")
        Form1Tests.Ctl(f, "radioButton3").Checked = False
        ' With the email, formula and notice method all emptied, one call names every missing
        ' item, while the unit name set by Fill is not mentioned.
        Dim missing As String = PrintV(f)
        Assert.Contains("请填写电子邮件地址", missing)
        Assert.Contains("请填写化学物质分子式", missing)
        Assert.Contains("请选择结果通知方式", missing)
        Assert.DoesNotContain("请填写单位名称", missing)
    End Sub

    <Fact>
    Public Sub RndNumGivesCodesOfTheAskedLengthWithNoSymbolTwiceInARow()
        Dim f As New Form1()
        ' Two hundred draws check that codes use only digits and capitals other than V, and that
        ' no symbol repeats in adjacent positions.
        For n As Integer = 1 To 200
            Dim code As String = f.RndNum(6)
            Assert.Matches("^[0-9A-UW-Z]{6}$", code)
            For i As Integer = 1 To code.Length - 1
                Assert.NotEqual(code(i - 1), code(i))
            Next
        Next
        Assert.Equal(5, f.RndNum(5).Length)
    End Sub
End Class
