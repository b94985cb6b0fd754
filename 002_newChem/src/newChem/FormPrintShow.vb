Imports System.Drawing.Printing
Namespace newChem
    ''' <summary>
    ''' Print preview of the report: shows the document set in pd.
    ''' </summary>
    Public Class FormPrintShow
        Inherits System.Windows.Forms.Form

        Public pd As PrintDocument
        Private printPreviewControl1 As New PrintPreviewControl

        Public Sub New()
            printPreviewControl1.Dock = DockStyle.Fill
            printPreviewControl1.Zoom = 1.0
            Me.Controls.Add(printPreviewControl1)
            Me.Text = "打印预览"
            Me.WindowState = FormWindowState.Maximized
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            printPreviewControl1.Document = pd
            MyBase.OnLoad(e)
        End Sub
    End Class
End Namespace
