Namespace EditMolecularFormula
    ''' <summary>
    ''' SKELETON: name and formula editor (to be written).
    ''' </summary>
    Public Class EMF
        Inherits System.Windows.Forms.UserControl

        Public Sub FormtStrRead(ByVal s As String)
        End Sub

        Public Function FormtStrSave() As String
            Return ""
        End Function

        Public Sub ShowMolButton(ByVal show As Boolean)
        End Sub

        Public Sub ShowToolButtonText(ByVal show As Boolean)
        End Sub

        Public Sub printRichTextBox(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal left As Single, ByVal top As Single, ByVal right As Single, ByVal bottom As Single)
        End Sub
    End Class
End Namespace
