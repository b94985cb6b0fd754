' A stand-in for the centre's server, for running and testing the client here.
Imports System.Security.Cryptography
Imports System.Web.Services
Imports System.Xml

''' <summary>
''' Maps a client's path (parts split at "\") to a file under a folder of the data folder named
''' by the CENTRE_DATA environment variable; a path that leaves the folder throws.
''' </summary>
Module Store
    Public Function PathOf(ByVal folder As String, ByVal name As String) As String
        Dim root As String = Path.GetFullPath(Path.Combine(Environment.GetEnvironmentVariable("CENTRE_DATA"), folder))
        Dim full As String = Path.GetFullPath(Path.Combine(root, String.Join("/", name.Split("\"c))))
        If Not full.StartsWith(root & Path.DirectorySeparatorChar) Then
            Throw New ArgumentException("path leaves the data folder: " & name)
        End If
        Return full
    End Function
End Module

''' <summary>
''' The submission service: one file per SN in submissions/, holding its fields.
''' </summary>
<WebService([Namespace]:="http://tempuri.org/")>
Public Class HxwzpbWebSVS
    Inherits WebService

    ''' <summary>
    ''' 1 when a submission for sn is stored, else 0.
    ''' </summary>
    <WebMethod()>
    Public Function CheckChaXin(ByVal sn As String) As Integer
        Return If(File.Exists(PathOf("submissions", sn & ".xml")), 1, 0)
    End Function

    ''' <summary>
    ''' Stores sn with its fields as Submission/cx elements and returns 1; 0 when sn is stored
    ''' already.
    ''' </summary>
    <WebMethod()>
    Public Function InsertNewChaXin(ByVal sn As String, ByVal cx As String()) As Integer
        Dim file As String = PathOf("submissions", sn & ".xml")
        If IO.File.Exists(file) Then Return 0
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Dim doc As New XmlDocument()
        Dim root As XmlElement = doc.CreateElement("Submission")
        root.SetAttribute("SN", sn)
        doc.AppendChild(root)
        For Each field As String In cx
            root.AppendChild(doc.CreateElement("cx")).InnerText = field
        Next
        doc.Save(file)
        Return 1
    End Function
End Class

''' <summary>
''' The upload service: files under uploads/.
''' </summary>
<WebService([Namespace]:="http://tempuri.org/")>
Public Class UpWebService
    Inherits WebService

    ''' <summary>
    ''' Writes buffer at Offset; offset 0 starts the file anew.
    ''' </summary>
    <WebMethod()>
    Public Sub AppendChunk(ByVal FileName As String, ByVal buffer As Byte(), ByVal Offset As Long)
        Dim file As String = PathOf("uploads", FileName)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Using fs As New FileStream(file, If(Offset = 0, FileMode.Create, FileMode.OpenOrCreate), FileAccess.Write)
            fs.Position = Offset
            fs.Write(buffer, 0, buffer.Length)
        End Using
    End Sub

    <WebMethod()>
    Public Function GetFileExists(ByVal FileName As String) As Boolean
        Return File.Exists(PathOf("uploads", FileName))
    End Function

    <WebMethod()>
    Public Function GetFileSize(ByVal FileName As String) As Long
        Return New FileInfo(PathOf("uploads", FileName)).Length
    End Function

    ''' <summary>
    ''' The MD5 of the stored file in base64.
    ''' </summary>
    <WebMethod()>
    Public Function CheckFileHash(ByVal FileName As String) As String
        Using md5 As MD5 = MD5.Create(), fs As FileStream = File.OpenRead(PathOf("uploads", FileName))
            Return Convert.ToBase64String(md5.ComputeHash(fs))
        End Using
    End Function
End Class
