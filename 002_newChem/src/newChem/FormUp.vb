' Lets a user pick a PDF, tie it to a serial number and upload it through a background worker,
' then logs each outcome to an XML file beside the program and shows that log in a grid. Start and
' Cancel share one button whose caption acts as the state. While it reads 开始上传, a click checks the
' file-name rules, asks a web service whether the file already exists, and lets vup start the
' worker. While it reads 取消, a click sets stopUpload and cancels. The completion handler reads
' stopUpload and the serial stored on the worker, confirms success by comparing the remote size
' with BDFileSize, appends a LogNode entry and resets stopUpload; FileName and BDFileSize
' therefore come from a Browse click made before Start.
Imports System.ComponentModel
Imports System.Xml
Imports System.IO

Namespace newChem
    Public Class FormUp
        ''' <summary>
        ''' 0 means applicant and turns on the file-name checks in btnStartStop_Click, and any other
        ''' value skips them; the parameterless constructor leaves it 0.
        ''' </summary>
        Dim userRole As Integer
        '定义停止标志，如果为true则停止上传
        Private stopUpload As Boolean
        ''' <summary>
        ''' Serial passed by the two-argument constructor and copied into textBox1 when the form
        ''' loads; it is empty for the other constructors.
        ''' </summary>
        Dim prefillSN As String = ""
        ''' <summary>
        ''' The log file has no extension; FormUp_Load creates it with a Log root, and the completion
        ''' handler appends under that root.
        ''' </summary>
        Dim logFile As String = Application.StartupPath & "\Log"
        ''' <summary>
        ''' Bare name of the chosen file with no folder, set in btnBrowse_Click; the completion
        ''' handler joins it to the serial to ask the service for the uploaded size.
        ''' </summary>
        Dim FileName As String = ""
        ''' <summary>
        ''' Local size as formatted text; success is judged by string equality with the remote size
        ''' formatted the same way, not by byte counts.
        ''' </summary>
        Dim BDFileSize As String = ""

        Public Sub New()
            InitializeComponent()
        End Sub

        Public Sub New(ByVal value As String, ByVal role As Integer)
            InitializeComponent()
            prefillSN = value
            userRole = role
        End Sub

        Public Sub New(ByVal role As Integer)
            InitializeComponent()
            userRole = role
        End Sub

        ''' <summary>
        ''' Builds the empty log document only when the file is missing; a failed save only shows a
        ''' message, and the completion handler then starts the log anew.
        ''' </summary>
        Private Sub FormUp_Load(ByVal sender As Object, ByVal e As EventArgs)
            textBox1.Text = prefillSN

            If System.IO.File.Exists(logFile) = False Then '如果文件不存在，则创建文件
                Dim xmldoc As XmlDocument = New System.Xml.XmlDocument()
                ' Declaration with no encoding or standalone attribute, so the file starts with
                ' only a version.
                Dim xmldecl As System.Xml.XmlDeclaration = xmldoc.CreateXmlDeclaration("1.0", Nothing, Nothing)
                xmldoc.AppendChild(xmldecl)
                Dim xmlelem As System.Xml.XmlElement = xmldoc.CreateElement("", "Log", "")
                xmldoc.AppendChild(xmlelem)
                Try
                    xmldoc.Save(logFile)
                Catch ee As Exception
                    MessageBox.Show("写入日志文件出错，请获取管理员权限或者将软件安装到非系统盘中。具体信息：" & ee.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' A successful pick overwrites txtFilePath, FileName and BDFileSize together, and
        ''' cancelling the dialog keeps the previous choice; setting txtFilePath.Text fires
        ''' txtFilePath_TextChanged, which enables Start.
        ''' </summary>
        Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs)
            openFileDialog1.Title = "选择PDF文档"
            openFileDialog1.FileName = ""
            openFileDialog1.Filter = "PDF格式|*.PDF"
            If openFileDialog1.ShowDialog() = DialogResult.OK Then
                txtFilePath.Text = openFileDialog1.FileName
                FileName = openFileDialog1.SafeFileName
                ' The size is refreshed only when the picked path exists; otherwise the label and
                ' BDFileSize keep their earlier values.
                If System.IO.File.Exists(openFileDialog1.FileName) Then
                    Dim fi As FileInfo = New FileInfo(openFileDialog1.FileName)
                    BDFileSize = FileTransferBase.GetFileSize(fi.Length)
                    lblFileSizeUpload.Text = "文件大小：" & BDFileSize
                End If
            End If
        End Sub

        '客户端上传过程
        Private Sub vup()
            ' With the worker busy, this waits one second on the UI thread, which freezes the
            ' form, then checks again; if the worker has finished by then, nothing is started and
            ' the user has to click again.
            If fileTransferUpload1.IsBusy Then
                System.Threading.Thread.Sleep(1000)
                If fileTransferUpload1.IsBusy Then
                    MessageBox.Show("上传线程忙", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                statusText.Text = "上传初始化..."
                toolStripProgressBar1.Visible = True
                toolStripProgressBar1.Value = 0
                '执行后台异步操作上传文件
                fileTransferUpload1.LocalFilePath = txtFilePath.Text

                ' Full-width input becomes ASCII and hyphens are removed, as for the existence
                ' check, e.g. CX00-ABCD-0102-0304 becomes CX00ABCD01020304.
                fileTransferUpload1.strSN = ToDBC(textBox1.Text.Trim()).Replace("-", "")
                fileTransferUpload1.RunWorkerAsync()
                ' This caption change is what routes the next click of the button to the cancel
                ' branch.
                btnStartStop.Text = "取消"
                btnBrowse.Enabled = False
            End If
        End Sub

        ''' <summary>
        ''' Maps full-width characters to ASCII one at a time: code 12288 becomes a space, and codes
        ''' 65281 through 65374 drop by 65248, so 65313 becomes 65, the letter A. Every other
        ''' character is kept, and the result has the input's length.
        ''' </summary>
        Public Shared Function ToDBC(ByVal input As String) As String
            Dim c As Char() = input.ToCharArray()
            For i As Integer = 0 To c.Length - 1
                If AscW(c(i)) = 12288 Then
                    c(i) = ChrW(32)
                    Continue For
                End If
                If AscW(c(i)) > 65280 AndAlso AscW(c(i)) < 65375 Then
                    c(i) = ChrW(AscW(c(i)) - 65248)
                End If
            Next
            Return New String(c)
        End Function

        ''' <summary>
        ''' Validates the serial and, for applicants, the file name before starting or cancelling;
        ''' any exception, including one from the web service or the name checks, ends in the same
        ''' server-error message.
        ''' </summary>
        Private Sub btnStartStop_Click(ByVal sender As Object, ByVal e As EventArgs)
            Try
                If textBox1.Text.Trim() <> "" Then
                    Dim SN As String = textBox1.Text.Trim()

                    '获取文件的完整路径并分解
                    Dim sFilePath As String = openFileDialog1.FileName
                    Dim sFileName As String = Path.GetFileName(sFilePath)

                    If userRole = 0 Then '0申请人，1审核人
                        ' A name shorter than 4 characters throws here and is reported by the
                        ' catch below; ".pdf" passes in any case, as the dialog's filter offers.
                        Dim sext As String = sFileName.Substring(sFileName.Length - 4, 4)
                        If sext.ToLower() <> ".pdf" Then
                            MessageBox.Show("请检查文件格式,仅支持PDF格式文件！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End If
                        ' The name must be exactly 24 characters, a 20-character stem plus .pdf;
                        ' for example, ABCDEFGHIJ0123456789.pdf gives 24 - 4 = 20.
                        If sFileName.Length - 4 <> 20 Then
                            MessageBox.Show("请检查文件名格式,存在多余字符！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End If
                        Dim fileSN As String = sFileName.Substring(0, 20)
                        ' The stem is compared with the trimmed serial as typed, case-sensitively
                        ' and before hyphen removal.
                        If fileSN <> SN Then
                            MessageBox.Show("申请人文件名应为SN号", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End If
                    End If

                    Select Case btnStartStop.Text
                        '如果当前操作是开始上传，那么在开始之前，询问其是否已经上传过。
                        Case "开始上传"
                            Dim svsup As 查新客户端.WebSvsUpload.UpWebService = New 查新客户端.WebSvsUpload.UpWebService()

                            Dim upsn As String = ToDBC(textBox1.Text.Trim())

                            '如果文件存在，则提示，是否要重新上传。
                            If svsup.GetFileExists(upsn.Replace("-", "") & "\" & sFileName) Then
                                Dim dr As DialogResult = MessageBox.Show("该文件已上传，是否要重新进行上传？", "提示：", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                                If dr = DialogResult.OK Then '如果确定，则上传。
                                    vup()
                                Else
                                    Return
                                End If
                            Else '如果文件不存在，则直接上传。
                                vup() '此处为客户端上传；
                            End If

                        '当工作线程在上传时，文本是"取消",因此当操作员单击"取消", 退出该CASE
                        Case "取消"

                            ' Set before CancelAsync so the completion handler sees the cancel
                            ' even when the worker reports a normal finish rather than Cancelled.
                            stopUpload = True
                            toolStripProgressBar1.Visible = False
                            fileTransferUpload1.CancelAsync()

                            ' The button and Browse are reset at once instead of waiting for
                            ' completion, and the completion handler sets the same caption again.
                            btnStartStop.Text = "开始上传"
                            btnBrowse.Enabled = True

                    End Select
                Else
                    MessageBox.Show("请填写SN号", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Catch ex As Exception
                MessageBox.Show("服务器异常，请稍后再试！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        Private Sub txtFilePath_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' An empty path disables Start, so clearing the path after an upload blocks the next
            ' one until a file is browsed.
            btnStartStop.Enabled = (txtFilePath.Text <> "")
        End Sub

        Private Sub btnRefreshFiles_Click(ByVal sender As Object, ByVal e As EventArgs)
            ' Skipped while a refresh is running, because a BackgroundWorker refuses a second
            ' RunWorkerAsync while busy.
            If Not workerGetFileList.IsBusy Then workerGetFileList.RunWorkerAsync()
        End Sub

        Private Sub fileTransfer_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
            ' Expects the worker to report a percentage from 0 to 100 and a non-null state object,
            ' whose text becomes the status line.
            toolStripProgressBar1.Value = e.ProgressPercentage
            statusText.Text = e.UserState.ToString()
        End Sub

        Private Sub fileTransferUpload1_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
            ' The serial the upload used, so the remote size path below names the folder written.
            Dim strSN As String = fileTransferUpload1.strSN
            Dim svsup As 查新客户端.WebSvsUpload.UpWebService = New 查新客户端.WebSvsUpload.UpWebService()
            '在LOG文件中写入XML文件；
            Dim xmldoc As XmlDocument = New XmlDocument()
            Try
                xmldoc.Load(logFile)
            Catch
                ' A missing or unreadable log starts again from an empty Log root.
                xmldoc.LoadXml("<?xml version=""1.0""?><Log />")
            End Try
            Dim node As XmlNode = xmldoc.CreateElement("LogNode")
            Dim state As String = ""
            ' Outcome order: a worker error wins, then a cancel flagged by the worker, then the
            ' stopUpload flag, and only then the remote size comparison.
            If e.Error IsNot Nothing Then

                state = "上传失败。"
                statusText.Text = state
                MessageBox.Show(e.Error.Message, "上传错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                If Not e.Cancelled Then
                    If stopUpload = True Then
                        state = "上传被取消。"
                        statusText.Text = state
                    Else
                        Try
                            ' A service failure here lands in the catch and is logged as a failed
                            ' upload, the same as a size mismatch.
                            Dim filesize As Long = svsup.GetFileSize(strSN & "\" & FileName)
                            Dim UPFileSize As String = FileTransferBase.GetFileSize(filesize)
                            If UPFileSize = BDFileSize Then
                                state = "上传成功！"
                                statusText.Text = ChrW(&H201C) & openFileDialog1.FileName & ChrW(&H201D) & state
                                toolStripProgressBar1.Visible = False

                                MessageBox.Show("上传成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                            Else
                                state = "上传失败！"
                                statusText.Text = ChrW(&H201C) & openFileDialog1.FileName & ChrW(&H201D) & "上传失败！"
                                toolStripProgressBar1.Visible = False

                                MessageBox.Show("上传失败，请检查网络连接后重新上传！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)

                            End If
                        Catch ex As Exception
                            state = "上传失败！"
                            statusText.Text = ChrW(&H201C) & openFileDialog1.FileName & ChrW(&H201D) & "上传失败！"
                            toolStripProgressBar1.Visible = False
                            MessageBox.Show("上传失败，请检查网络连接后重新上传！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End If

                    ' After any finish not flagged Cancelled, the path, size label and status line
                    ' are cleared and Browse is re-enabled; clearing the path disables Start
                    ' through txtFilePath_TextChanged.
                    statusText.Text = ""
                    txtFilePath.Text = ""
                    lblFileSizeUpload.Text = ""
                    btnBrowse.Enabled = True
                Else
                    state = "上传被取消。"
                    statusText.Text = state
                End If

            End If
            btnStartStop.Text = "开始上传"
            toolStripProgressBar1.Visible = False
            Dim nodeFN As XmlElement = xmldoc.CreateElement("上传的文件")
            Dim nodeSN As XmlElement = xmldoc.CreateElement("SN")
            Dim nodeST As XmlElement = xmldoc.CreateElement("结束时间")
            Dim nodeState As XmlElement = xmldoc.CreateElement("状态")
            ' With no file chosen, the entry is written with empty child elements.
            If openFileDialog1.FileName.Trim() <> "" Then
                nodeFN.InnerText = openFileDialog1.FileName.Trim()
                nodeSN.InnerText = textBox1.Text.Trim()
                ' Written in the current culture's date and time format.
                nodeST.InnerText = Convert.ToString(DateTime.Now)
                nodeState.InnerText = state.Trim()
            End If
            node.AppendChild(nodeFN)
            node.AppendChild(nodeSN)
            node.AppendChild(nodeST)
            node.AppendChild(nodeState)

            ' Appends to the root loaded or rebuilt above, so entries accumulate across uploads.
            xmldoc.DocumentElement.AppendChild(node)
            Try
                ' A null encoding writes UTF-8, and WriteContentTo replaces the whole file with
                ' the indented document, declaration included.
                Dim xtw As XmlTextWriter = New XmlTextWriter(logFile, Nothing)
                xtw.Formatting = Formatting.Indented
                xmldoc.WriteContentTo(xtw)
                xtw.Close()
            Catch ee As Exception
                MessageBox.Show("写入日志文件出错，请获取管理员权限或者将软件安装到非系统盘中。具体信息：" & ee.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Cleared last, whatever the outcome, so the next upload starts without a stale cancel
            ' flag.
            stopUpload = False

        End Sub

        ''' <summary>
        ''' Paints a 1-based row number in each row header, shifted 5 pixels right and centred in a
        ''' box as wide as the header column.
        ''' </summary>
        Private Sub dataGridView1_RowPostPaint(ByVal sender As Object, ByVal e As DataGridViewRowPostPaintEventArgs)
            Dim rectangle As Rectangle = New Rectangle(e.RowBounds.Location.X + 5,
                e.RowBounds.Location.Y,
                dataGridView1.RowHeadersWidth,
                e.RowBounds.Height)
            TextRenderer.DrawText(e.Graphics,
                (e.RowIndex + 1).ToString(),
                dataGridView1.RowHeadersDefaultCellStyle.Font,
                rectangle,
                dataGridView1.RowHeadersDefaultCellStyle.ForeColor,
                TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter)
        End Sub

        Private Sub tabControl1_Click(ByVal sender As Object, ByVal e As EventArgs)
            ' DataSet.ReadXml infers a table from the repeated LogNode elements, one column per
            ' child element; the grid is rebound only when that table has rows, so an empty log
            ' leaves the previous binding in place.
            If System.IO.File.Exists(logFile) = True Then
                Dim ds As DataSet = New DataSet()
                ds.ReadXml(logFile)
                If ds.Tables.Count <> 0 Then
                    Dim dt As DataTable = ds.Tables(0)
                    Dim dv As DataView = dt.DefaultView
                    If dv.Count > 0 Then

                        dataGridView1.DataSource = dv

                    End If
                End If
            End If
        End Sub

        Private Sub textBox1_Enter(ByVal sender As Object, ByVal e As EventArgs)
            ' This hint shows only while the serial box has focus, and textBox1_Leave clears it.
            lblts.Text = "请完整填写系统打印申请表的SN号，只输入数字或字母(大写),省略" & ChrW(&H201C) & "-" & ChrW(&H201D) & "。"
        End Sub

        Private Sub textBox1_Leave(ByVal sender As Object, ByVal e As EventArgs)
            lblts.Text = ""
        End Sub
    End Class
End Namespace
