Namespace newChem
    ''' <summary>
    ''' SKELETON: uploads LocalFilePath in chunks (to be written).
    ''' </summary>
    Public Class FileTransferUpload
        Inherits FileTransferBase

        Public LocalFilePath As String
        Public strSN As String
    End Class
End Namespace
