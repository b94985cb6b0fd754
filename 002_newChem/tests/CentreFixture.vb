Imports System.IO
Imports System.Xml

''' <summary>
''' Starts the stand-in of the centre's server (stubs/CentreService) on the address of App.config's
''' UpWebService, with an empty temporary data folder, and kills it at the end.
''' </summary>
Public Class CentreFixture
    Implements IDisposable

    Public ReadOnly DataDir As String = Path.Combine(Path.GetTempPath(), "centre-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly proc As Process

    Public Sub New()
        Dim config As New XmlDocument()
        config.Load(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile)
        Dim url As New Uri(config.SelectSingleNode("configuration/appSettings/add[@key='UpWebService']/@value").Value)
        Dim exe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../stubs/CentreService/site/bin/CentreService.exe"))
        Directory.CreateDirectory(DataDir)
        proc = New Process()
        proc.StartInfo = New ProcessStartInfo("mono", """" & exe & """ " & url.GetLeftPart(UriPartial.Authority) & "/ """ & DataDir & """")
        proc.StartInfo.UseShellExecute = False
        proc.StartInfo.RedirectStandardOutput = True
        proc.Start()
        Dim ready As Task(Of String) = proc.StandardOutput.ReadLineAsync()
        If Not ready.Wait(30000) OrElse ready.Result Is Nothing Then
            Dispose()
            Throw New InvalidOperationException("the stand-in " & exe & " did not start on " & url.GetLeftPart(UriPartial.Authority))
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not proc.HasExited Then
            proc.Kill()
            proc.WaitForExit(10000)
        End If
        Directory.Delete(DataDir, True)
    End Sub
End Class

''' <summary>
''' The test classes that share one running stand-in; they run one after the other.
''' </summary>
<CollectionDefinition("Centre")>
Public Class CentreCollection
    Implements ICollectionFixture(Of CentreFixture)
End Class
