Imports System.ComponentModel
Namespace newChem
    ''' <summary>
    ''' Base of the upload worker, with the size text FormUp shows and compares.
    ''' </summary>
    Public Class FileTransferBase
        Inherits BackgroundWorker

        ''' <summary>
        ''' The size as text: bytes below 1 KB, then KB, then MB, with two decimals, e.g. 1536 gives
        ''' "1.50 KB".
        ''' </summary>
        Public Shared Function GetFileSize(ByVal numBytes As Long) As String
            If numBytes < 1024 Then
                Return numBytes.ToString() & " B"
            ElseIf numBytes < 1024L * 1024 Then
                Return (numBytes / 1024.0).ToString("0.00") & " KB"
            Else
                Return (numBytes / 1024.0 / 1024.0).ToString("0.00") & " MB"
            End If
        End Function
    End Class
End Namespace
