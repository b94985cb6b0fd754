Namespace newChem
    ''' <summary>
    ''' Shows the main window's structure picture large, scaled to fit; the main window, disabled
    ''' while it is open, is enabled again when it closes.
    ''' </summary>
    Public Class Form3
        Inherits System.Windows.Forms.Form

        Private owner1 As Form1
        Private pictureBox1 As New PictureBox

        Public Sub New(ByVal f As Form1)
            owner1 = f
            pictureBox1.Dock = DockStyle.Fill
            pictureBox1.SizeMode = PictureBoxSizeMode.Zoom
            pictureBox1.Image = f.f结构式PictureBox.Image
            Me.Controls.Add(pictureBox1)
            Me.Text = "结构式"
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ClientSize = New Size(800, 600)
        End Sub

        Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
            owner1.Enabled = True
            MyBase.OnFormClosed(e)
        End Sub
    End Class
End Namespace
