Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports System.Threading.Tasks
Imports newChem

''' <summary>
''' FileTransferUpload against the stand-in, and the size texts FormUp compares.
''' </summary>
<Collection("Centre")>
Public Class UploadTests
    Private ReadOnly centre As CentreFixture
    ''' <summary>
    ''' xUnit creates a new instance for each test, so this list and the two paths start fresh every
    ''' time.
    ''' </summary>
    Private ReadOnly reports As New List(Of ProgressChangedEventArgs)()
    Private localFile, storedFile As String

    Public Sub New(ByVal centre As CentreFixture)
        Me.centre = centre
    End Sub

    ''' <summary>
    ''' Runs the worker's events inline on its own thread, so a handler acts before the next chunk.
    ''' </summary>
    Private Class InlineContext
        Inherits SynchronizationContext

        ''' <summary>
        ''' BackgroundWorker sends its events through the context that is current when
        ''' RunWorkerAsync is called; running the callback at once, rather than queueing it, holds
        ''' the worker until the handler returns.
        ''' </summary>
        Public Overrides Sub Post(ByVal d As SendOrPostCallback, ByVal state As Object)
            d(state)
        End Sub
    End Class

    ''' <summary>
    ''' Uploads a file of size random bytes as FormUp does, cancelling in the first progress report
    ''' when cancelAtFirst; the local file lies in the stand-in's data folder, removed at the end.
    ''' </summary>
    Private Function Upload(ByVal size As Integer, ByVal cancelAtFirst As Boolean) As RunWorkerCompletedEventArgs
        Dim data(size - 1) As Byte
        ' Seeding with the size gives the same bytes on every run.
        Call New Random(size).NextBytes(data)
        localFile = Path.Combine(centre.DataDir, Guid.NewGuid().ToString("N") & ".pdf")
        File.WriteAllBytes(localFile, data)
        Dim w As New FileTransferUpload()
        w.LocalFilePath = localFile
        w.strSN = "CX00UP" & Guid.NewGuid().ToString("N").Substring(0, 14).ToUpperInvariant()
        w.WorkerReportsProgress = True
        w.WorkerSupportsCancellation = True
        storedFile = Path.Combine(centre.DataDir, "uploads", w.strSN, Path.GetFileName(localFile))
        Dim result As RunWorkerCompletedEventArgs = Nothing
        Dim done As New ManualResetEvent(False)
        AddHandler w.ProgressChanged, Sub(s, e)
                                          reports.Add(e)
                                          If cancelAtFirst Then w.CancelAsync()
                                      End Sub
        AddHandler w.RunWorkerCompleted, Sub(s, e)
                                             result = e
                                             done.Set()
                                         End Sub
        ' A pool thread gets the inline context, so the test thread's own context is untouched.
        ' RunWorkerAsync captures the context and returns at once, so clearing it afterwards does
        ' not reach the running worker. Wait covers only that start.
        Task.Run(Sub()
                     SynchronizationContext.SetSynchronizationContext(New InlineContext())
                     w.RunWorkerAsync()
                     SynchronizationContext.SetSynchronizationContext(Nothing)
                 End Sub).Wait()
        ' The completion handler sets done; after two minutes the test fails instead of waiting
        ' longer.
        Assert.True(done.WaitOne(120000), "the upload did not complete")
        Return result
    End Function

    <Fact>
    Public Sub MultiChunkFileIsStoredIdentically()
        Dim e As RunWorkerCompletedEventArgs = Upload(300 * 1024, False)
        Assert.Null(e.Error)
        Assert.False(e.Cancelled)
        Assert.Equal(File.ReadAllBytes(localFile), File.ReadAllBytes(storedFile))
        ' 300 KB in 64 KB chunks is four full chunks plus 44 KB. That makes five chunks with one
        ' report each, the last at 100 percent.
        Assert.Equal(5, reports.Count)
        Assert.Equal(100, reports.Last().ProgressPercentage)
        Assert.Equal("已上传 300.00 KB / 300.00 KB", reports.Last().UserState.ToString())
    End Sub

    <Fact>
    Public Sub CancelStopsBeforeTheNextChunk()
        Dim e As RunWorkerCompletedEventArgs = Upload(300 * 1024, True)
        Assert.True(e.Cancelled)
        Assert.Equal(1, reports.Count)
        ' Cancelling inside the first report stops the worker before a second chunk, so the server
        ' holds exactly one 64 KB chunk.
        Assert.Equal(64 * 1024, New FileInfo(storedFile).Length)
    End Sub

    ''' <summary>
    ''' Uploads a 1000-byte file named after the serial through FormUp as the user does: the serial
    ''' given, the file chosen (what btnBrowse_Click sets), 开始上传 clicked, each message box
    ''' answered with its default button. With dropLog the log is deleted once the window is open.
    ''' </summary>
    <Theory>
    <InlineData("CX00UP", ".PDF", False)>
    <InlineData("CX00U-", ".pdf", False)>
    <InlineData("CX00UP", ".pdf", True)>
    Public Sub FormUploadIsCheckedAndLoggedAsDone(ByVal head As String, ByVal ext As String, ByVal dropLog As Boolean)
        ' The "CX00U-" row gives a serial with a hyphen, which the stored folder name drops; the
        ' ".PDF" row gives an upper-case extension.
        Dim serial As String = head & Guid.NewGuid().ToString("N").Substring(0, 14).ToUpperInvariant()
        localFile = Path.Combine(centre.DataDir, serial & ext)
        ' New Byte(999) {} is 1000 zero bytes, the size that the size text below describes.
        File.WriteAllBytes(localFile, New Byte(999) {})
        Dim log As String = Path.Combine(centre.DataDir, serial & ".log")
        ' FormUp's worker starts on this thread, so a WinForms context lets its events come back
        ' through the message loop pumped below; the earlier context is restored once the form
        ' closes.
        Dim context As SynchronizationContext = SynchronizationContext.Current
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Dim form As New FormUp(serial, 0)
        SetPriv(form, "logFile", log)
        form.Show()
        ' The log is loaded afterwards in every case, so with dropLog the form has to write a new
        ' one.
        If dropLog Then File.Delete(log)
        GetPriv(form, "openFileDialog1").FileName = localFile
        GetPriv(form, "txtFilePath").Text = localFile
        SetPriv(form, "FileName", Path.GetFileName(localFile))
        SetPriv(form, "BDFileSize", FileTransferBase.GetFileSize(1000))
        ' Every 100 ms, through the same message loop, each open message box is answered with its
        ' accept button.
        Dim answer As New System.Windows.Forms.Timer() With {.Interval = 100}
        AddHandler answer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.OfType(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList()
                                        box.AcceptButton.PerformClick()
                                    Next
                                End Sub
        answer.Start()
        Dim button As Button = GetPriv(form, "btnStartStop")
        button.PerformClick()
        Dim worker As FileTransferUpload = GetPriv(form, "fileTransferUpload1")
        Dim until As DateTime = DateTime.Now.AddSeconds(60)
        ' The button reads 取消 while an upload runs; the loop ends once the worker is idle and the
        ' label has changed, or after 60 seconds.
        While (worker.IsBusy OrElse button.Text = "取消") AndAlso DateTime.Now < until
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        answer.Dispose()
        form.Close()
        SynchronizationContext.SetSynchronizationContext(context)
        Dim doc As New Xml.XmlDocument()
        doc.Load(log)
        ' The last LogNode's 状态 must record the success; the null-conditional makes a missing node
        ' fail the comparison rather than throw.
        Assert.Equal("上传成功！", doc.SelectSingleNode("Log/LogNode[last()]/状态")?.InnerText)
        Assert.True(File.Exists(Path.Combine(centre.DataDir, "uploads", serial.Replace("-", ""), Path.GetFileName(localFile))))
    End Sub

    <Fact>
    Public Sub SizeTextUsesBytesKBAndMB()
        ' 500 stays in bytes without decimals, 1536 is 1.5 × 1024 shown with two decimals, and 3 ×
        ' 1024 × 1024 is exactly 3.00 MB.
        Assert.Equal("500 B", FileTransferBase.GetFileSize(500))
        Assert.Equal("1.50 KB", FileTransferBase.GetFileSize(1536))
        Assert.Equal("3.00 MB", FileTransferBase.GetFileSize(3 * 1024 * 1024))
    End Sub
End Class
