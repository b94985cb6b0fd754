Imports System.ComponentModel
Imports System.IO
Imports System.Security.Cryptography
Namespace newChem
    ''' <summary>
    ''' Uploads LocalFilePath to the upload service as strSN\file name in 64 KB chunks, reporting
    ''' progress after each, and checks the stored copy's MD5 at the end.
    ''' </summary>
    Public Class FileTransferUpload
        Inherits FileTransferBase

        Public LocalFilePath As String
        Public strSN As String
        Private Const ChunkSize As Integer = 64 * 1024

        ''' <summary>
        ''' Sends the chunks at their offsets, the first one (offset 0) replacing any earlier copy;
        ''' a cancel stops before the next chunk, and a hash mismatch throws.
        ''' </summary>
        Protected Overrides Sub OnDoWork(ByVal e As DoWorkEventArgs)
            Dim svs As New 查新客户端.WebSvsUpload.UpWebService()
            Dim remoteName As String = strSN & "\" & Path.GetFileName(LocalFilePath)
            ' The local hash is taken from the chunks as they are sent.
            Using md5 As MD5 = MD5.Create(), fs As FileStream = File.OpenRead(LocalFilePath)
                Dim total As Long = fs.Length
                Dim offset As Long = 0
                Dim buffer(ChunkSize - 1) As Byte
                ' An empty file still sends one empty chunk, so the remote copy is created.
                Do
                    If CancellationPending Then
                        e.Cancel = True
                        Return
                    End If
                    Dim n As Integer = fs.Read(buffer, 0, ChunkSize)
                    Dim chunk(n - 1) As Byte
                    Array.Copy(buffer, chunk, n)
                    svs.AppendChunk(remoteName, chunk, offset)
                    md5.TransformBlock(chunk, 0, n, Nothing, 0)
                    offset += n
                    ReportProgress(If(total = 0, 100, CInt(offset * 100 \ total)), "已上传 " & GetFileSize(offset) & " / " & GetFileSize(total))
                Loop While offset < total
                md5.TransformFinalBlock(buffer, 0, 0)
                If svs.CheckFileHash(remoteName) <> Convert.ToBase64String(md5.Hash) Then
                    Throw New IOException("服务器上的文件与本地文件校验不一致，请重新上传。")
                End If
            End Using
        End Sub
    End Class
End Namespace
