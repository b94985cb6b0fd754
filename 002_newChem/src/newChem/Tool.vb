Imports System.Xml
Namespace newChem
    ''' <summary>
    ''' Helpers of the main window: the notice feed's node reader, the error message and the
    ''' Code 39 barcode of the SN on the printed report.
    ''' </summary>
    Public Class Tool
        ' Code 39: nine elements per character, bar first, bars and spaces alternating; 1 is wide.
        Private Shared ReadOnly Code39Chars As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ-. *$/+%"
        Private Shared ReadOnly Code39Bars As String() = New String() { _
            "000110100", "100100001", "001100001", "101100000", "000110001", "100110000", "001110000", "000100101", "100100100", "001100100", _
            "100001001", "001001001", "101001000", "000011001", "100011000", "001011000", "000001101", "100001100", "001001100", "000011100", _
            "100000011", "001000011", "101000010", "000010011", "100010010", "001010010", "000000111", "100000110", "001000110", "000010110", _
            "110000001", "011000001", "111000000", "010010001", "110010000", "011010000", "010000101", "110000100", "011000100", "010010100", _
            "010101000", "010100010", "010001010", "000101010"}

        ''' <summary>
        ''' The text of the node at path, "" when the document has no such node.
        ''' </summary>
        Public Shared Function FindXmlNode3(ByVal xd As XmlDocument, ByVal path As String) As String
            Dim node As XmlNode = xd.SelectSingleNode(path)
            If node Is Nothing Then
                Return ""
            End If
            Return node.InnerText
        End Function

        ''' <summary>
        ''' Tells the user of the error in a message box; a leading "$" of the message is not shown.
        ''' </summary>
        Public Shared Sub OccurError(ByVal ex As Exception, ByVal message As String)
            MessageBox.Show(message.TrimStart("$"c) & vbCrLf & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        ''' <summary>
        ''' Draws code as a Code 39 barcode with its start and stop "*" at (x, y): a narrow element is
        ''' one unit, a wide one three, with a narrow gap between characters.
        ''' </summary>
        Public Sub PrintCode39(ByVal code As String, ByVal g As Graphics, ByVal x As Single, ByVal y As Single)
            Dim narrow As Single = 1, wide As Single = 3, height As Single = 22
            Dim text As String = "*" & code.Replace("*", "").ToUpper() & "*"
            For Each c As Char In text
                Dim index As Integer = Code39Chars.IndexOf(c)
                If index < 0 Then
                    Continue For
                End If
                Dim pattern As String = Code39Bars(index)
                For n As Integer = 0 To 8
                    Dim w As Single = If(pattern(n) = "1"c, wide, narrow)
                    If n Mod 2 = 0 Then
                        g.FillRectangle(Brushes.Black, x, y, w, height)
                    End If
                    x += w
                Next
                x += narrow
            Next
        End Sub
    End Class
End Namespace
