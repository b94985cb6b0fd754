Namespace newChem
    ''' <summary>
    ''' Wait window shown by Form1.Showf while the report is sent; Tishi is the message it shows.
    ''' </summary>
    Public Class Flash
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' The window's only control; Tishi reads and writes its text, so a new message shows at
        ''' once.
        ''' </summary>
        Private label1 As New Label

        Public Property Tishi() As String
            Get
                Return label1.Text
            End Get
            Set(ByVal value As String)
                label1.Text = value
            End Set
        End Property

        Public Sub New()
            label1.Dock = DockStyle.Fill
            label1.TextAlign = ContentAlignment.MiddleCenter
            label1.Font = New Font("宋体", 10.5!)
            Me.Controls.Add(label1)
            Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
            ' With a fixed tool-window border and no control box, the window has no close button,
            ' so only code can close it.
            Me.ControlBox = False
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ClientSize = New Size(300, 80)
            ' Stays above other windows and out of the taskbar while shown.
            Me.TopMost = True
            Me.ShowInTaskbar = False
        End Sub
    End Class
End Namespace
