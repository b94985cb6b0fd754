Imports System.Drawing.Printing
Namespace newChem
    ''' <summary>
    ''' Print preview of the report: shows the document set in pd.
    ''' </summary>
    Public Class FormPrintShow
        Inherits System.Windows.Forms.Form

        Public pd As PrintDocument
        Private printPreviewControl1 As New PrintPreviewControl
        Private printController As PrintController

        Public Sub New()
            printPreviewControl1.Dock = DockStyle.Fill
            Me.Controls.Add(printPreviewControl1)
            Me.Text = "打印预览"
            Me.ClientSize = New Size(850, 1000)
            Me.WindowState = FormWindowState.Maximized
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            printController = pd.PrintController
            printPreviewControl1.Document = pd
            MyBase.OnLoad(e)
        End Sub

        ''' <summary>
        ''' Mono's preview leaves its own print controller on the document; the document gets its
        ''' own back, so that printing it later goes to the printer.
        ''' </summary>
        Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
            pd.PrintController = printController
            MyBase.OnFormClosed(e)
        End Sub
    End Class
End Namespace
