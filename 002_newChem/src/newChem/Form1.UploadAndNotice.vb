' Adds handlers to the main form that lock its input controls, open an upload window, open a help
' file and a web page, and show a notice when the form is first shown. The upload handler passes
' the report's sn value to the upload window only when sn is non-empty and the user agrees. The
' notice handler reads a flag node and a URL node from one loaded XML document. Dispose releases
' the components container before the base form.
Imports EditMolecularFormula
Namespace newChem
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Disables the company, contact, address, phone, remark, chemical name, formula and structure
    ''' controls, the three radio buttons, toolStrip4 and infotextBox2, so the shown record cannot
    ''' be edited.
    ''' </summary>
    Private Sub ReadonlyAll()
        Me.f单位名称TextBox.Enabled = False
        Me.f第一联系人TextBox.Enabled = False
        Me.f国家ComboBox.Enabled = False
        Me.f省ComboBox.Enabled = False
        Me.f市ComboBox.Enabled = False
        Me.f地区ComboBox.Enabled = False
        Me.f地址TextBox.Enabled = False
        Me.f邮编TextBox.Enabled = False
        Me.f电话区号TextBox.Enabled = False
        Me.f首选联系电话TextBox.Enabled = False
        Me.f首选传真号码TextBox.Enabled = False
        Me.radioButton3.Enabled = False
        Me.radioButton1.Enabled = False
        Me.radioButton2.Enabled = False
        Me.f备注textBox1.Enabled = False
        Me.f中文化学名RTFRichTextBox.Enabled = False
        Me.f英文化学名RTFRichTextBox.Enabled = False
        Me.f化学分子式RTFRichTextBox.Enabled = False
        Me.f结构式PictureBox.Enabled = False
        Me.toolStrip4.Enabled = False
        Me.infotextBox2.Enabled = False
    End Sub

    Private Sub toolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' When sn is empty the prompt is skipped, and both that case and a No answer open
            ' FormUp through its parameterless constructor.
            If sn <> "" Then
                If Windows.Forms.MessageBox.Show("是否自动传递本化学物质技术判别报告的SN号", "提示", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                    Dim f2 As New FormUp(sn, 0)
                    f2.Show()
                Else
                    Dim f2 As New FormUp
                    f2.Show()
                End If
            Else
                Dim f2 As New FormUp
                f2.Show()
            End If
        Catch ex As Exception
            ' Any exception from creating or showing the upload window is reported with its
            ' message instead of propagating.
            Windows.Forms.MessageBox.Show("上传时错误。" & ex.Message, "提示", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub 用户指南ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The path is built from the startup folder, so the help file must sit next to the
        ' executable.
        Process.Start(Application.StartupPath & "\HXWZJSPBHelp.chm")
    End Sub
    Private Sub 网页提交ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Form1_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Dim xd As New System.Xml.XmlDocument
            ' XMLurl is loaded synchronously on the UI thread; any load or parse failure goes to
            ' Tool.OccurError.
            xd.Load(XMLurl)
            Dim tongzhi As String = Tool.FindXmlNode3(xd, "Tongzhi/化学物质技术判别系统")
            ' Only the exact value t opens the notice window; any other value shows nothing.
            If tongzhi = "t" Then
                Dim HXWZJSPBurl As String = Tool.FindXmlNode3(xd, "Tongzhi/HXWZJSPBurl")
                Dim t As New TongzhiForm(HXWZJSPBurl)
                t.Show()
            End If
        Catch ex As Exception
            Tool.OccurError(ex, "$获取通知时错误，请检查网络连接。")
        End Try
    End Sub

    Private Sub toolStripButton1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Link As String
        Link = "http://apply.example/financialInfo/info.aspx"

        If Link IsNot Nothing Then
            Try
                Diagnostics.Process.Start(Link)
            Catch ex As System.ComponentModel.Win32Exception
                ' Only a Win32Exception with this error code shows its message; other Win32 error
                ' codes are ignored without notice.
                If ex.ErrorCode = -2147467259 Then
                    MessageBox.Show(ex.Message)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False on the finalizer path, where managed components must not be touched,
        ' so only an explicit Dispose call releases them.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
