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
        Task.Run(Sub()
                     SynchronizationContext.SetSynchronizationContext(New InlineContext())
                     w.RunWorkerAsync()
                     SynchronizationContext.SetSynchronizationContext(Nothing)
                 End Sub).Wait()
        Assert.True(done.WaitOne(120000), "the upload did not complete")
        Return result
    End Function

    <Fact>
    Public Sub MultiChunkFileIsStoredIdentically()
        Dim e As RunWorkerCompletedEventArgs = Upload(300 * 1024, False)
        Assert.Null(e.Error)
        Assert.False(e.Cancelled)
        Assert.Equal(File.ReadAllBytes(localFile), File.ReadAllBytes(storedFile))
        Assert.Equal(5, reports.Count)
        Assert.Equal(100, reports.Last().ProgressPercentage)
        Assert.Equal("已上传 300.00 KB / 300.00 KB", reports.Last().UserState.ToString())
    End Sub

    <Fact>
    Public Sub CancelStopsBeforeTheNextChunk()
        Dim e As RunWorkerCompletedEventArgs = Upload(300 * 1024, True)
        Assert.True(e.Cancelled)
        Assert.Equal(1, reports.Count)
        Assert.Equal(64 * 1024, New FileInfo(storedFile).Length)
    End Sub

    <Fact>
    Public Sub SizeTextUsesBytesKBAndMB()
        Assert.Equal("500 B", FileTransferBase.GetFileSize(500))
        Assert.Equal("1.50 KB", FileTransferBase.GetFileSize(1536))
        Assert.Equal("3.00 MB", FileTransferBase.GetFileSize(3 * 1024 * 1024))
    End Sub
End Class
