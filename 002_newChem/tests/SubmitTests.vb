Imports System.IO
Imports System.Xml
Imports newChem

''' <summary>
''' The submission as button5_Click makes it, through the client's proxy against the stand-in, and
''' the checks of the .cx file before and after it.
''' </summary>
<Collection("Centre")>
Public Class SubmitTests
    ''' <summary>
    ''' Every test in the "Centre" collection shares this fixture; xUnit runs those tests one at a
    ''' time and passes each of them the same instance.
    ''' </summary>
    Private ReadOnly centre As CentreFixture

    Public Sub New(ByVal centre As CentreFixture)
        Me.centre = centre
    End Sub

    ''' <summary>
    ''' The proxy is late bound: the test project does not reference System.Web.Services.
    ''' </summary>
    Private Shared Function NewProxy() As Object
        ' The True argument makes GetType throw if the proxy type is absent; Timeout is set late
        ' bound, in milliseconds.
        Dim obj As Object = Activator.CreateInstance(GetType(Form1).Assembly.GetType("查新客户端.WebSvsSubmit.HxwzpbWebSVS", True))
        obj.Timeout = 30000
        Return obj
    End Function

    <Fact>
    Public Sub SubmissionIsStoredOnceAndThenReportedAsSubmitted()
        ' Twelve random hex digits after the prefix give a fresh 20-character serial on each run,
        ' so earlier stored submissions cannot make the first check return 1.
        Dim sn As String = "CX00TEST" & Guid.NewGuid().ToString("N").Substring(0, 12).ToUpperInvariant()
        ' An upper bound of 24 gives 25 fields, the count the stored file must hold.
        Dim cx(24) As String
        For i As Integer = 0 To 24
            cx(i) = "字段" & i
        Next
        Dim obj As Object = NewProxy()
        ' CheckChaXin returns 0 for an unknown serial and 1 once it is stored; InsertNewChaXin
        ' returns 1 when it stores and 0 for a serial already present.
        Assert.Equal(0, CInt(obj.CheckChaXin(sn)))
        Assert.Equal(1, CInt(obj.InsertNewChaXin(sn, cx)))

        Dim doc As New XmlDocument()
        ' The service keeps each submission as submissions/<serial>.xml, with one cx element per
        ' field in array order.
        doc.Load(Path.Combine(centre.DataDir, "submissions", sn & ".xml"))
        Dim fields As XmlNodeList = doc.SelectNodes("Submission/cx")
        Assert.Equal(25, fields.Count)
        For i As Integer = 0 To 24
            Assert.Equal(cx(i), fields(i).InnerText)
        Next

        Assert.Equal(1, CInt(obj.CheckChaXin(sn)))
        Assert.Equal(0, CInt(obj.InsertNewChaXin(sn, cx)))
    End Sub

    <Fact>
    Public Sub WaitWindowClosesWhenClosedRightAfterItIsShown()
        Dim f As New Form1()
        f.Showf("正在提交数据，请稍候...")
        f.Closef()
        Dim flash As Form = GetPriv(f, "flash")
        ' Closef called straight after Showf must still leave the flash window's DialogResult at
        ' Cancel; SpinUntil polls for up to 10 000 ms.
        Assert.True(Threading.SpinWait.SpinUntil(Function() flash.DialogResult = DialogResult.Cancel, 10000))
    End Sub

    ''' <summary>
    ''' An NNS element under Table marks the file as printed and UPD marks it as submitted, each
    ''' read on its own; an empty root gives neither.
    ''' </summary>
    <Theory>
    <InlineData("<NewChem><Table><a>1</a></Table></NewChem>", False, False)>
    <InlineData("<NewChem><Table><NNS>x</NNS></Table></NewChem>", True, False)>
    <InlineData("<NewChem><Table><UPD>x</UPD><NNS>x</NNS></Table></NewChem>", True, True)>
    <InlineData("<NewChem><Table><UPD>x</UPD></Table></NewChem>", False, True)>
    <InlineData("<NewChem></NewChem>", False, False)>
    Public Sub PrintedAndSubmittedMarksAreRead(ByVal xml As String, ByVal printed As Boolean, ByVal submitted As Boolean)
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".cx")
        IO.File.WriteAllText(file, xml)
        Try
            Dim f As New Form1()
            Assert.Equal(printed, CBool(CallPriv(f, "verifyPrint", file)))
            Assert.Equal(submitted, CBool(CallPriv(f, "verifySUB", file)))
        Finally
            ' The temporary .cx file is removed even when an assertion fails.
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub ConvertQBMapsFullWidthToHalfWidth()
        ' Full-width forms sit 65248 above their ASCII forms (65374 − 65248 = 126, "~"; 65281
        ' gives 33, "!"), and 12288, the ideographic space, becomes a plain space.
        Assert.Equal("~", CallPriv(GetType(Form1), "ConvertQB", ChrW(65374).ToString()))
        Assert.Equal("!", CallPriv(GetType(Form1), "ConvertQB", ChrW(65281).ToString()))
        Assert.Equal("A 1", CallPriv(GetType(Form1), "ConvertQB", ChrW(65313) & ChrW(12288) & "1"))
    End Sub
End Class
