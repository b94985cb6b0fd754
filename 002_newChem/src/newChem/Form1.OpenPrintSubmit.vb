' Runs the report-file workflow of the main form: opening a .cx XML file, printing it, submitting
' it to a web service, prompting on close, and keeping the country/province/city/area selectors
' and the address box laid out. A file moves through fixed stages. A first print saves it and
' inserts an encrypted NNS element under NewChem/Table, which verifyPrint looks for. Submission
' then needs blSave, a network connection, NNS present and UPD absent, followed by a captcha on
' panel2; only a server reply of 1 adds a UPD element, which verifySUB then blocks on. The shared
' fields dataFile, sn, blSave, blChange, blFirstSave and intPrint decide which buttons are enabled
' and whether closing asks to save.
Imports System.Xml
Imports System.Web.Services
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Imaging
Imports EditMolecularFormula
Imports System.Text

Imports System
Imports System.Net
Imports Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text


Namespace newChem
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "打开"

    ''' <summary>
    ''' Opens a .cx file and refreshes the whole form from it. sn is cleared before loading so that
    ''' the test after Read does not see a value left from a previously opened file.
    ''' </summary>
    Private Sub toolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.openFileDialog1.InitialDirectory = dataFile
        Me.openFileDialog1.Filter = "cx Files(*.cx)|*.cx"
        If Me.openFileDialog1.ShowDialog() = DialogResult.OK Then
            sn = ""
            dataFile = openFileDialog1.FileName
            FileNemeLabel.Text = ""
            FileNemeLabel.ToolTipText = ""
            Province()
            ViewTob()
            OpenT()
            toolStripStatusLabel1.Text = "当前打开的文件: " & dataFile
            splitContainer1.Panel1Collapsed = False
            splitContainer1.Panel2Collapsed = True
            Read()
            If sn <> "" Then
                Dim strTmp As String = sn
                strTmp = strTmp.Replace("*", "")
                ' Removes every "*" and splits the first 20 remaining characters into five groups
                ' of four, so "ABCD1234EFGH5678IJKL" becomes "ABCD-1234-EFGH-5678-IJKL". Substring
                ' needs at least 20 characters after the removal and throws on fewer; characters
                ' past the 20th are dropped.
                strTmp = strTmp.Substring(0, 4) & "-" & strTmp.Substring(4, 4) & "-" & strTmp.Substring(8, 4) & "-" & strTmp.Substring(12, 4) & "-" & strTmp.Substring(16, 4)
                ' A file with a value in sn is treated as finished: editing is turned off and
                ' submission is turned on.
                toolStripButton2.Enabled = False
                '更改标题栏文字
                Me.Text = Me.Text & " -SN:" & strTmp
                UPDataButton7.Enabled = True
                ' Setting blSave to True lets Form1_FormClosing skip its save prompt and lets
                ' UPDataButton7_Click pass its first check.
                blSave = True
            Else
                ' Files with no value in sn after Read cannot be submitted from here; they must be
                ' printed first.
                UPDataButton7.Enabled = False
            End If
        Else


        End If

    End Sub

#End Region

    ''' <summary>
    ''' A province change empties both dependent lists before refilling them, so no city or area
    ''' from the old province survives. City must add at least one item, because setting
    ''' SelectedIndex to 0 on an empty list throws.
    ''' </summary>
    Private Sub f省ComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '改变市与地区
        f市ComboBox.Items.Clear()
        f地区ComboBox.Items.Clear()
        ' "<请选择>" is the "nothing chosen" entry. While it is selected, only the province box stays
        ' usable and the city, area and address inputs are disabled.
        If Me.f省ComboBox.Text <> "<请选择>" Then
            City()
            f市ComboBox.SelectedIndex = 0
            f省ComboBox.Enabled = True
            f市ComboBox.Enabled = True
            f地区ComboBox.Enabled = True
            f地址TextBox.Enabled = True
        Else
            f省ComboBox.Enabled = True
            f市ComboBox.Enabled = False
            f地区ComboBox.Enabled = False
            f地址TextBox.Enabled = False
        End If

        ' Each combo is sized from the character count of its text. For example, a three-character
        ' province gets 69 pixels and a nine-character one gets 157. Lengths outside 2 to 15, such
        ' as 1 or 16, leave the width unchanged.
        Dim r As Integer = f省ComboBox.Text.Length
        If r = 2 Then
            f省ComboBox.Width = 58
        ElseIf r = 3 Then
            f省ComboBox.Width = 69
        ElseIf r = 4 Then
            f省ComboBox.Width = 84
        ElseIf r = 5 Then
            f省ComboBox.Width = 97
        ElseIf r = 6 Then
            f省ComboBox.Width = 113
        ElseIf r = 7 Then
            f省ComboBox.Width = 128
        ElseIf r = 8 Then
            f省ComboBox.Width = 143
        ElseIf r = 9 Then
            f省ComboBox.Width = 157
        ElseIf r = 10 Then
            f省ComboBox.Width = 159
        ElseIf r = 11 Then
            f省ComboBox.Width = 190
        ElseIf r = 12 Then
            f省ComboBox.Width = 190
        ElseIf r = 13 Then
            f省ComboBox.Width = 190
        ElseIf r = 14 Then
            f省ComboBox.Width = 199
        ElseIf r = 15 Then
            f省ComboBox.Width = 210
        End If

        ' The city box is sized again here because clearing and reselecting its items has changed
        ' its text.
        Dim u As Integer = f市ComboBox.Text.Length
        If u = 2 Then
            f市ComboBox.Width = 58
        ElseIf u = 3 Then
            f市ComboBox.Width = 69
        ElseIf u = 4 Then
            f市ComboBox.Width = 84
        ElseIf u = 5 Then
            f市ComboBox.Width = 97
        ElseIf u = 6 Then
            f市ComboBox.Width = 113
        ElseIf u = 7 Then
            f市ComboBox.Width = 128
        ElseIf u = 8 Then
            f市ComboBox.Width = 143
        ElseIf u = 9 Then
            f市ComboBox.Width = 157
        ElseIf u = 10 Then
            f市ComboBox.Width = 159
        ElseIf u = 11 Then
            f市ComboBox.Width = 190
        ElseIf u = 12 Then
            f市ComboBox.Width = 190
        ElseIf u = 13 Then
            f市ComboBox.Width = 190
        ElseIf u = 14 Then
            f市ComboBox.Width = 199
        ElseIf u = 15 Then
            f市ComboBox.Width = 210
        End If
        ' The address box takes whatever width the remarks box leaves after the four combos and an
        ' 8-pixel margin. For example, 800 - 58 - 69 - 84 - 97 - 8 = 484.
        f地址TextBox.Width = f备注textBox1.Width - f国家ComboBox.Width - f省ComboBox.Width - f市ComboBox.Width - f地区ComboBox.Width - 8
    End Sub

    ''' <summary>
    ''' Area items are reloaded only while a real province is selected. Area must supply at least
    ''' one item for SelectedIndex = 0 to succeed.
    ''' </summary>
    Private Sub f市ComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        '改变地区
        f地区ComboBox.Items.Clear()
        If Me.f省ComboBox.Text <> "<请选择>" Then
            Area()
            f地区ComboBox.SelectedIndex = 0
        End If

        ' This uses the same length-to-width table as the province box, so a five-character city
        ' becomes 97 pixels wide.
        Dim v As Integer = f市ComboBox.Text.Length
        If v = 2 Then
            f市ComboBox.Width = 58
        ElseIf v = 3 Then
            f市ComboBox.Width = 69
        ElseIf v = 4 Then
            f市ComboBox.Width = 84
        ElseIf v = 5 Then
            f市ComboBox.Width = 97
        ElseIf v = 6 Then
            f市ComboBox.Width = 113
        ElseIf v = 7 Then
            f市ComboBox.Width = 128
        ElseIf v = 8 Then
            f市ComboBox.Width = 143
        ElseIf v = 9 Then
            f市ComboBox.Width = 157
        ElseIf v = 10 Then
            f市ComboBox.Width = 159
        ElseIf v = 11 Then
            f市ComboBox.Width = 190
        ElseIf v = 12 Then
            f市ComboBox.Width = 190
        ElseIf v = 13 Then
            f市ComboBox.Width = 190
        ElseIf v = 14 Then
            f市ComboBox.Width = 199
        ElseIf v = 15 Then
            f市ComboBox.Width = 210
        End If
        f地址TextBox.Width = f备注textBox1.Width - f国家ComboBox.Width - f省ComboBox.Width - f市ComboBox.Width - f地区ComboBox.Width - 8
    End Sub

    ''' <summary>
    ''' The address box is enabled only once an area has text. The three combos stay enabled in both
    ''' branches.
    ''' </summary>
    Private Sub f地区ComboBox_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '改变地区控件状态

        If f地区ComboBox.Text <> "" Then
            f省ComboBox.Enabled = True
            f市ComboBox.Enabled = True
            f地区ComboBox.Enabled = True
            f地址TextBox.Enabled = True

        Else

            f省ComboBox.Enabled = True
            f市ComboBox.Enabled = True
            f地区ComboBox.Enabled = True
            f地址TextBox.Enabled = False

        End If


        ' The area table differs from the others from 12 characters on: 12, 13 and 14 map to 195,
        ' 199 and 205, where the other boxes use 190, 190 and 199.
        Dim w As Integer = f地区ComboBox.Text.Length
        If w = 2 Then
            f地区ComboBox.Width = 58
        ElseIf w = 3 Then
            f地区ComboBox.Width = 69
        ElseIf w = 4 Then
            f地区ComboBox.Width = 84
        ElseIf w = 5 Then
            f地区ComboBox.Width = 97

        ElseIf w = 6 Then
            f地区ComboBox.Width = 113
        ElseIf w = 7 Then
            f地区ComboBox.Width = 128
        ElseIf w = 8 Then
            f地区ComboBox.Width = 143
        ElseIf w = 9 Then
            f地区ComboBox.Width = 157
        ElseIf w = 10 Then
            f地区ComboBox.Width = 159
        ElseIf w = 11 Then
            f地区ComboBox.Width = 190
        ElseIf w = 12 Then
            f地区ComboBox.Width = 195
        ElseIf w = 13 Then
            f地区ComboBox.Width = 199
        ElseIf w = 14 Then
            f地区ComboBox.Width = 205
        ElseIf w = 15 Then
            f地区ComboBox.Width = 210
        End If
        f地址TextBox.Width = f备注textBox1.Width - f国家ComboBox.Width - f省ComboBox.Width - f市ComboBox.Width - f地区ComboBox.Width - 8
        ' blChange marks the form as edited; Form1_FormClosing reads it to decide which save path
        ' to offer.
        blChange = True
    End Sub

    ''' <summary>
    ''' Choosing "中国" shows the three region boxes and uses the full five-part address layout. Any
    ''' other country hides them and gives the address box almost the whole row.
    ''' </summary>
    Private Sub f国家ComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '改变国家隐藏
        If f国家ComboBox.Text = "中国" Then
            f省ComboBox.Show()
            f市ComboBox.Show()
            f地区ComboBox.Show()

            ' This applies the same enabling rule as the province handler, so returning to China
            ' restores the correct state for whatever province is still selected.
            If f省ComboBox.Text <> "<请选择>" Then
                f省ComboBox.Enabled = True
                f市ComboBox.Enabled = True
                f地区ComboBox.Enabled = True
                f地址TextBox.Enabled = True
            Else
                f省ComboBox.Enabled = True
                f市ComboBox.Enabled = False
                f地区ComboBox.Enabled = False
                f地址TextBox.Enabled = False
            End If

            Dim s As Integer = f国家ComboBox.Text.Length
            If s = 2 Then
                f国家ComboBox.Width = 58
            ElseIf s = 3 Then
                f国家ComboBox.Width = 69
            ElseIf s = 4 Then
                f国家ComboBox.Width = 84
            ElseIf s = 5 Then
                f国家ComboBox.Width = 97
            ElseIf s = 6 Then
                f国家ComboBox.Width = 113
            ElseIf s = 7 Then
                f国家ComboBox.Width = 128
            ElseIf s = 8 Then
                f国家ComboBox.Width = 143
            ElseIf s = 9 Then
                f国家ComboBox.Width = 157
            ElseIf s = 10 Then
                f国家ComboBox.Width = 159
            ElseIf s = 11 Then
                f国家ComboBox.Width = 190
            ElseIf s = 12 Then
                f国家ComboBox.Width = 190
            ElseIf s = 13 Then
                f国家ComboBox.Width = 190
            ElseIf s = 14 Then
                f国家ComboBox.Width = 199
            ElseIf s = 15 Then
                f国家ComboBox.Width = 210
            End If
            f地址TextBox.Width = f备注textBox1.Width - f国家ComboBox.Width - f省ComboBox.Width - f市ComboBox.Width - f地区ComboBox.Width - 8
        Else
            ' Hide only makes the three boxes invisible. Their items and selected text stay as
            ' they were and reappear if "中国" is chosen again.
            f省ComboBox.Hide()
            f市ComboBox.Hide()
            f地区ComboBox.Hide()
            f地址TextBox.Enabled = True
            Dim a As Integer = f国家ComboBox.Text.Length
            If a = 2 Then
                f国家ComboBox.Width = 58
            ElseIf a = 3 Then
                f国家ComboBox.Width = 69
            ElseIf a = 4 Then
                f国家ComboBox.Width = 84
            ElseIf a = 5 Then
                f国家ComboBox.Width = 97
            ElseIf a = 6 Then
                f国家ComboBox.Width = 113
            ElseIf a = 7 Then
                f国家ComboBox.Width = 128
            ElseIf a = 8 Then
                f国家ComboBox.Width = 143
            ElseIf a = 9 Then
                f国家ComboBox.Width = 157
            ElseIf a = 10 Then
                f国家ComboBox.Width = 159
            ElseIf a = 11 Then
                f国家ComboBox.Width = 190
            ElseIf a = 12 Then
                f国家ComboBox.Width = 190
            ElseIf a = 13 Then
                f国家ComboBox.Width = 190
            ElseIf a = 14 Then
                f国家ComboBox.Width = 199
            ElseIf a = 15 Then
                f国家ComboBox.Width = 210
            End If
            ' With the region boxes hidden, the address box width is the remarks width minus the
            ' country box and 2 pixels. For example, 800 - 84 - 2 = 714.
            f地址TextBox.Width = f备注textBox1.Width - f国家ComboBox.Width - 2
        End If
        blChange = True
    End Sub

    ''' <summary>
    ''' Application.Exit closes the open forms, which raises their FormClosing events, so the
    ''' unsaved-change prompt still applies.
    ''' </summary>
    Private Sub CancelButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Application.Exit()
    End Sub

#Region "只有打印过的报告才能提交验证"

    ''' <summary>
    ''' Loads the file from disk on every call and returns True only when the NewChem root has
    ''' children and a NewChem/Table/NNS element exists. The element's content is never read. Errors
    ''' from Load, such as a missing or malformed file, reach the caller.
    ''' </summary>
    Private Function verifyPrint(ByVal FileP As String) As Boolean
        Dim doc As New XmlDocument()
        doc.Load(FileP)
        Dim root As XmlNode
        root = doc.SelectSingleNode("NewChem")
        If root.HasChildNodes() Then
            If doc.SelectSingleNode("NewChem/Table/NNS") Is Nothing Then
                Return False
            Else
                Return True
            End If
        Else
            Return False
        End If
    End Function
#End Region

#Region "已经提交验证"

    ''' <summary>
    ''' Works the same way as verifyPrint but looks for NewChem/Table/UPD. That element is written
    ''' only by button5_Click after the server accepts a submission.
    ''' </summary>
    Private Function verifySUB(ByVal FileP As String) As Boolean
        Dim doc As New XmlDocument()
        doc.Load(FileP)
        Dim root As XmlNode
        root = doc.SelectSingleNode("NewChem")
        If root.HasChildNodes() Then
            If doc.SelectSingleNode("NewChem/Table/UPD") Is Nothing Then
                Return False
            Else
                Return True
            End If
        Else
            Return False
        End If
    End Function
#End Region

    ''' <summary>
    ''' allowClose lets other code close the form with no prompt. Otherwise the prompt appears only
    ''' while blSave is False. Answering No lets the close go ahead. Answering Yes cancels the
    ''' close, so the window stays open whether or not anything is then saved.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        'blSave为假，blFirstSave为真：代表编辑过，但是没保存过。
        'blSave为假，blFirstSave为假：代表编辑过并且保存过
        'blSave为真，blFirstSave为假：代表没编辑过，但是打印过
        'blSave为真，blFirstSave为真：代表没编辑过，没保存过，没打印过

        If allowClose Then
            Return
        End If

        If blSave = False Then
            If MessageBox.Show("请确认，您还有信息未保存,是否保存？", "未保存文件", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then

                e.Cancel = True

                ' An edited file that has not been saved before gets a Save As dialog. The default
                ' name appends an underscore, a two-digit year, month and day, a second
                ' underscore, and then the hour, minute and second.
                If blChange And blFirstSave <> True Then
                    Dim sd1 As New SaveFileDialog
                    sd1.Filter = "cx文件(*.cx)|*.cx"
                    sd1.Title = "化学物质技术判别报告"
                    sd1.FileName = "化学物质技术判别报告" + System.DateTime.Now.ToString("_yyMMdd_HHmmss")
                    If (sd1.ShowDialog() = DialogResult.OK) Then
                        dataFile = sd1.FileName
                        Save()
                    End If

                End If


                ' An edited file that has been saved before is offered SaveButton4_Click after a
                ' second confirmation. If blChange is False, neither branch runs and the form
                ' simply stays open.
                If blChange And blFirstSave Then

                    If MessageBox.Show("在退出系统前是否要先进行保存？", "提示：", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                        '用户点是按钮

                        SaveButton4_Click(sender, e)
                    End If

                End If
            Else

                e.Cancel = False
            End If

        End If

    End Sub

    Private Sub 申报人信息_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Polls IsConnectedToInternet on every tick and shows the result in tl2 in green or red.
    ''' UPDataButton7_Click makes the same check before allowing submission.
    ''' </summary>
    Private Sub timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If IsConnectedToInternet() Then
            tl2.ForeColor = Color.Green
            tl2.Text = "网络状态: 正常"
        Else
            tl2.ForeColor = Color.Red
            tl2.Text = "网络状态: 断连"
        End If
    End Sub


#Region "打印"
    ''' <summary>
    ''' Required fields are checked before any print. PrintV is called a second time to get the
    ''' message text whenever the first call returns something.
    ''' </summary>
    Private Sub zhengshidayinToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '打印


        If PrintV() <> "" Then
            MessageBox.Show(PrintV(), "提示：以下数据项为必填项。", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return
        End If

        ' When sn has a value, the file was already printed and stored. This branch only reprints
        ' and writes nothing to the file.
        If sn <> "" Then
            '第二次或以后的打印操作
            Me.printDocument1.DefaultPageSettings.Landscape = False
            printDialog1.PrinterSettings.Copies = 1
            printDialog1.UseEXDialog = True    '使用更多打印信息窗体
            If Me.printDialog1.ShowDialog = DialogResult.OK Then
                Try
                    ' Printing happens only while intPrint is 0. For any other value, confirming
                    ' the print dialog does nothing.
                    If intPrint = 0 Then
                        printPreviewDialog1.Document = printDocument1
                        ' DocumentName is the job name that print status and queue windows
                        ' display.
                        printDialog1.Document.DocumentName = "1"
                        printDialog1.Document.Print()
                    End If


                Catch ex As Exception
                    MessageBox.Show(ex.Message, "打印出错！", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try


            End If

        Else
            '该文件从未走过表单提交流程
            If MessageBox.Show("确定是否要打印？打印之后文件将变为不可修改状态！" & vbLf & "打印前请先保存可修改文件！如需要保存请点击取消。", "打印提示", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then

                ' This first-print path is reached only when sn is empty. It prints the page and
                ' then turns the file into its read-only, submittable form.
                Me.printDocument1.DefaultPageSettings.Landscape = False
                printDialog1.PrinterSettings.Copies = 1
                printDialog1.UseEXDialog = True    '使用更多打印信息窗体
                If Me.printDialog1.ShowDialog = DialogResult.OK Then
                    Try
                        If intPrint = 0 Then
                            printPreviewDialog1.Document = printDocument1

                            printDialog1.Document.DocumentName = "1"
                            printDialog1.Document.Print()
                            If MessageBox.Show("打印成功！此文件为不可修改文件，包含SN号，请先保存不可修改文件后提交！" & vbLf & "点击确定保存！", "填写提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) = DialogResult.OK Then


                                Dim sd1 As New SaveFileDialog

                                sd1.Filter = "cx文件(*.cx)|*.cx"
                                sd1.Title = "化学物质技术判别报告"
                                ' The suggested file name ends with strPrintSN with its "*"
                                ' characters removed. The same stripped value is encrypted into
                                ' NNS and shown in the title bar.
                                sd1.FileName = "化学物质技术判别报告" & strPrintSN.Replace("*", "")

                                If (sd1.ShowDialog() = DialogResult.OK) Then
                                    dataFile = sd1.FileName
                                    ' Save must run first, because NNS is added by reloading the
                                    ' XML that Save has just written to dataFile and saving it
                                    ' again.
                                    Save()
                                    blSave = True


                                    Dim doc As New XmlDocument()
                                    doc.Load(dataFile)
                                    Dim root As XmlNode
                                    ' NNS is inserted as the first child of NewChem/Table. Only
                                    ' its presence is checked later, so its position does not
                                    ' matter to verifyPrint.
                                    root = doc.SelectSingleNode("NewChem/Table")


                                    Dim xelem0 As XmlElement
                                    xelem0 = doc.CreateElement("NNS")


                                    ' The serial is stored with "*" removed, after passing through
                                    ' dorravan.eny.encrypt. verifyPrint only checks that an NNS
                                    ' element exists, not what it holds.
                                    xelem0.InnerText = dorravan.eny.encrypt(strPrintSN.Replace("*", ""))

                                    ' 插入节点

                                    root.InsertBefore(xelem0, root.FirstChild)

                                    doc.Save(dataFile)
                                    blSave = True
                                Else
                                    ' Cancelling the save dialog leaves after the page has already
                                    ' printed. No NNS is written, and intPrint and blChange are
                                    ' left unchanged.
                                    Exit Sub
                                End If

                                ' The form is reloaded from the file just written, so the view,
                                ' the title and the disabled edit button all match the printed
                                ' state.
                                OpenT()
                                Me.Text = Me.Text & " -SN:" & strPrintSN.Replace("*", "")
                                toolStripStatusLabel1.Text = "当前打开的文件: " & dataFile

                                splitContainer1.Panel1Collapsed = False
                                splitContainer1.Panel2Collapsed = True
                                Read()
                                ViewTob()
                                toolStripButton2.Enabled = False
                                newfilestr = dataFile
                                ' intPrint goes back to 0 so that later print commands pass the
                                ' check above.
                                intPrint = 0
                                MessageBox.Show("此份化学物质技术判别报告已打印并保存成功，可以进行提交了！点击上方提交按钮完成提交。", "提示：", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                UPDataButton7.Enabled = True
                                blChange = False
                            End If
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "打印出错！", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Else
                    ' intPrint is also reset when the print dialog is cancelled.
                    intPrint = 0
                End If

            End If

        End If


    End Sub
#End Region

#Region "提交"


    ''' <summary>
    ''' The checks run in order: the file is saved, the network is up, NNS is present, and UPD is
    ''' absent. Only when all pass is panel2 shown with a fresh five-character code from RndNum in
    ''' label15. The toolbar and tabs stay disabled until button5_Click or toolStripButton7_Click
    ''' enables them again.
    ''' </summary>
    Private Sub UPDataButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        textBox1.Text = ""
        label15.Text = RndNum(5)
        If blSave Then
            If IsConnectedToInternet() Then

                If verifyPrint(dataFile) = False Then '没有打印过的文件不能提交
                    MessageBox.Show("该化学物质技术判别报告没有[SN]序列号，请确认是否已正式打印过！", "提交提示：", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return

                End If

                If verifySUB(dataFile) Then ' 已经提交过的不能再提交
                    MessageBox.Show("该化学物质技术判别报告已经提交过！", "提交提示：", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                Else


                    ' Reaching this point means the earlier verifyPrint call returned True. This
                    ' call reloads the file and passes unless the file has changed on disk in
                    ' between.
                    If verifyPrint(dataFile) Then
                        MessageBox.Show("我中心根据提交信息，给出判别结果。请慎重核对查新信息，特此提醒！（点击确定继续）", "重要提示：", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' Centres the panel with integer division. For example, a 1000-pixel form
                        ' and a 400-pixel panel give Left = 500 - 200 = 300.
                        panel2.Left = Me.Width \ 2 - panel2.Width \ 2
                        panel2.Top = Me.Height \ 2 - panel2.Height \ 2
                        panel2.Visible = True
                        toolStrip1.Enabled = False
                        tabControl1.Enabled = False
                        Form1_Resize(sender, e)
                    End If
                End If

            Else
                MessageBox.Show("目前网络断连，请检查网络是否正常再进行提交操作！", "提示：", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        Else
            MessageBox.Show("请先保存此文档！", "提示：", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub


    Private Sub button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Buttons 1 to 4 fill their field with the placeholder "(未知)". The three rich-text fields
        ' go through FormtStrRead, first with an empty string and then with the placeholder.
        CAStextBox2.Text = "(未知)"

    End Sub

    Private Sub button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        f中文化学名RTFRichTextBox.FormtStrRead("")
        f中文化学名RTFRichTextBox.FormtStrRead("(未知)")
    End Sub

    Private Sub button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        f英文化学名RTFRichTextBox.FormtStrRead("")
        f英文化学名RTFRichTextBox.FormtStrRead("(未知)")
    End Sub

    Private Sub button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        f化学分子式RTFRichTextBox.FormtStrRead("")
        f化学分子式RTFRichTextBox.FormtStrRead("(未知)")
    End Sub

    Private Sub button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The typed code must equal label15 exactly, including case and any spaces, because no
        ' trimming or case folding is applied.
        If textBox1.Text = label15.Text Then
            ViewTob()
            panel2.Visible = False
            '提交
            Dim CX(24) As String
            CX(0) = ConvertQB(U单位名称)
            CX(1) = ConvertQB(UAddress)
            CX(2) = ConvertQB(U邮编)
            CX(3) = U第一联系人
            CX(4) = UCountry
            CX(5) = UProvince
            CX(6) = UCity
            CX(7) = UArea
            CX(8) = ConvertQB(U电话区号)
            CX(9) = ConvertQB(U首选联系电话)
            CX(10) = ConvertQB(U首选Email)
            CX(11) = ConvertQB(U首选传真号码)
            CX(12) = U结果通知方式
            CX(13) = UCASNo
            CX(14) = ConvertQB(U中文化学名F)
            CX(15) = ConvertQB(U中文化学名T)
            CX(16) = ConvertQB(U英文化学名F)
            CX(17) = ConvertQB(U英文化学名T)
            CX(18) = ConvertQB(U化学分子式F)
            CX(19) = ConvertQB(U化学分子式T)

            CX(20) = U结构式
            CX(21) = U保存时间
            CX(22) = sn
            CX(23) = U企业备注
            CX(24) = U物质备注

            Try

                Dim obj As New 查新客户端.WebSvsSubmit.HxwzpbWebSVS()
                ' Timeout is in milliseconds, so each web call may take up to 30 seconds. Every
                ' branch below calls Closef to remove the wait window opened by Showf.
                obj.Credentials = CredentialCache.DefaultCredentials
                obj.Timeout = 30000 '超时定义
                Showf("正在提交数据，请稍候...")
                Dim checkResult As Integer = obj.CheckChaXin(sn)

                ' A result of 1 means the server already has this sn. No UPD is written in that
                ' branch, so verifySUB on the local file still returns False.
                If checkResult = 1 Then
                    Closef()
                    MessageBox.Show("该化学物质技术判别报告已经提交过！", "提交提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Else

                    Dim insertResult As Integer = obj.InsertNewChaXin(sn, CX)

                    ' Only a return of 1 counts as success. Any other value closes the wait
                    ' window, says so and leaves the file without UPD.
                    If insertResult = 1 Then
                        Closef()
                        MessageBox.Show("提交成功，请及时上传签章的技术判别报告，按照缴费要求汇款转账并认真填写缴费账务核对信息表！", "提交提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' UPD is written only after the server accepts the insert, so verifySUB
                        ' blocks a second submission of the same file.
                        blChange = False
                        Dim doc As New XmlDocument()
                        doc.Load(dataFile)
                        Dim root As XmlNode
                        root = doc.SelectSingleNode("NewChem/Table")


                        Dim xelem0 As XmlElement
                        xelem0 = doc.CreateElement("UPD")


                        ' Only the presence of UPD is checked. Its content is dorravan.eny.encrypt
                        ' applied to "true".
                        xelem0.InnerText = dorravan.eny.encrypt("true")

                        ' 插入节点

                        root.InsertBefore(xelem0, root.FirstChild)

                        doc.Save(dataFile)
                        ' The form is reloaded from the updated file so that the view matches the
                        ' submitted state.
                        OpenT()


                        toolStripStatusLabel1.Text = "当前打开的文件: " & dataFile

                        Read()

                        ViewTob()
                        toolStripButton2.Enabled = False
                        newfilestr = dataFile
                        intPrint = 0
                    Else
                        Closef()
                        MessageBox.Show("提交未被服务器接受，请稍候再试！", "提交提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                End If
            Catch
                ' This bare Catch covers everything in the Try, including the file update after a
                ' successful insert, and reports all of it with the same network message.
                Closef()
                MessageBox.Show("因网络问题无法提交数据到服务器，请稍候再试！", "提示：", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
            ' The toolbar and tabs are re-enabled whatever the outcome. panel2 was already hidden
            ' before the web calls started.
            toolStrip1.Enabled = True
            tabControl1.Enabled = True
        Else
            ' A wrong code only clears the input. label15 keeps the same code and the panel stays
            ' open for another try.
            textBox1.Text = ""
            MessageBox.Show("输入的验证码不正确！", "提示：", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub


    Private Sub label15_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        '重构
        label15.Text = RndNum(5)
        textBox1.Focus()
    End Sub

    Private Sub toolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Closes the captcha panel without submitting and unlocks the form.
        panel2.Visible = False
        toolStrip1.Enabled = True
        tabControl1.Enabled = True
    End Sub


    ''' <summary>
    ''' Returns the ASCII byte of a one-character string, so "A" gives 65. ASCIIEncoding replaces
    ''' non-ASCII characters with "?", so "中" gives 63. An empty string or a longer string gives 0.
    ''' </summary>
    Public Function asc(ByVal [character] As String) As Integer
        If [character].Length = 1 Then
            Dim ascii As System.Text.ASCIIEncoding = New System.Text.ASCIIEncoding()
            Return ascii.GetBytes([character])(0)
        Else
            Return 0
        End If
    End Function

#End Region

#Region "数据有变动"

    Private Sub f单位名称TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Every handler in this region only sets blChange, which Form1_FormClosing reads to decide
        ' whether an edit needs saving.
        blChange = True
    End Sub

    Private Sub f第一联系人TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        blChange = True
    End Sub

    Private Sub f首选EmailTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        blChange = True
    End Sub

    Private Sub f地址TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        blChange = True
    End Sub

    Private Sub f邮编TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        blChange = True
    End Sub

    Private Sub f电话区号TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        blChange = True
    End Sub

    Private Sub f首选联系电话TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        blChange = True


    End Sub

    Private Sub f首选传真号码TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        blChange = True
    End Sub

    Private Sub radioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        blChange = True
    End Sub

    Private Sub radioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        blChange = True
    End Sub

    Private Sub f备注textBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        blChange = True
    End Sub

    Private Sub CAStextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        blChange = True
    End Sub

    Private Sub f中文化学名RTFRichTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        blChange = True
    End Sub

    Private Sub f英文化学名RTFRichTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        blChange = True
    End Sub

    Private Sub f化学分子式RTFRichTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        blChange = True
    End Sub

    Private Sub infotextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        blChange = True
    End Sub

#End Region

    '验证码验证
    Private Sub textBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ' Enter submits through button5_Click only when the code box is not empty.
        If e.KeyCode = Keys.Enter And textBox1.Text <> "" Then

            button5_Click(sender, e)
        End If
    End Sub


    Private Sub HelpButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

#Region " 全角数字转半角数字方式一 "
    ''' <summary>
    ''' 全角转半角(SBC case)
    ''' </summary>
    ''' <param name="source">任意字符串</param>
    ''' <returns>半角字符串</returns>
    ''' <remarks>
    ''' 全角空格为12288，半角空格为32
    ''' 其他字符半角(33-126)与全角(65281-65374)的对应关系是：均相差65248
    ''' </remarks>
    Friend Shared Function ConvertQB(ByVal source As String) As String
        ' An empty string returns at once, while a Nothing source throws on Length. Capacity and
        ' maximum capacity can both equal the input length because each input character produces
        ' exactly one output character.
        If source.Length = 0 Then Return String.Empty
        Dim sb As New StringBuilder(source.Length, source.Length)
        For i As Integer = 0 To source.Length - 1
            ' The range is 65281 to 65374. For example, "Ａ" (65313) becomes "A" (65).
            If AscW(source.Chars(i)) >= 65281 AndAlso AscW(source.Chars(i)) <= 65374 Then
                sb.Append(ChrW(AscW(source.Chars(i)) - 65248))
            ElseIf AscW(source.Chars(i)) = 12288 Then
                ' The ideographic space, code 12288, becomes an ordinary space. All other
                ' characters outside the full-width range are copied as they are.
                sb.Append(" "c)
            Else
                sb.Append(source.Chars(i))
            End If
        Next
        Return sb.ToString()
    End Function
#End Region

#Region "全选和粘贴"
    Private Sub 粘贴ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only the focused one of the three rich-text boxes receives the paste, and it gets
        ' trimmed plain text that replaces its whole content. If none of them has focus, nothing
        ' happens.
        If f中文化学名RTFRichTextBox.Focused Then
            Dim mytext As String = Clipboard.GetText(TextDataFormat.Text)
            f中文化学名RTFRichTextBox.Text = mytext.Trim()
        End If

        If f英文化学名RTFRichTextBox.Focused Then
            Dim mytext As String = Clipboard.GetText(TextDataFormat.Text)
            f英文化学名RTFRichTextBox.Text = mytext.Trim()
        End If

        If f化学分子式RTFRichTextBox.Focused Then
            Dim mytext As String = Clipboard.GetText(TextDataFormat.Text)
            f化学分子式RTFRichTextBox.Text = mytext.Trim()
        End If

    End Sub

    Private Sub f中文化学名RTFRichTextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.Control AndAlso e.KeyCode = Keys.V Then
            Dim mytext As String = Clipboard.GetText(TextDataFormat.Text)
            ' The key press is suppressed, so the RichTextBox's own paste does not run and only
            ' the trimmed plain text is kept. The pasted text replaces the whole content, not the
            ' selection; the clipboard keeps its text for the next paste.
            e.SuppressKeyPress = True
            f中文化学名RTFRichTextBox.Text = mytext.Trim()
        End If
    End Sub

    Private Sub f英文化学名RTFRichTextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Handles Ctrl+V the same way as the Chinese-name box.
        If e.Control AndAlso e.KeyCode = Keys.V Then
            Dim mytext As String = Clipboard.GetText(TextDataFormat.Text)
            e.SuppressKeyPress = True
            f英文化学名RTFRichTextBox.Text = mytext.Trim()
        End If
    End Sub

    Private Sub f化学分子式RTFRichTextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Handles Ctrl+V the same way as the Chinese-name box.
        If e.Control AndAlso e.KeyCode = Keys.V Then
            Dim mytext As String = Clipboard.GetText(TextDataFormat.Text)
            e.SuppressKeyPress = True
            f化学分子式RTFRichTextBox.Text = mytext.Trim()
        End If
    End Sub

#End Region


    Private Sub splitContainer1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs)

    End Sub


    Private Sub toolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '新建
        splitContainer1.Panel2Collapsed = False
        splitContainer1.Panel1Collapsed = True
        Edit()

        ' Unchecking both radio buttons leaves the notification method unchosen.
        radioButton1.Checked = False
        radioButton2.Checked = False

        CAStextBox2.Text = ""

        f中文化学名RTFRichTextBox.FormtStrRead("")
        f英文化学名RTFRichTextBox.FormtStrRead("")
        f化学分子式RTFRichTextBox.FormtStrRead("")

        f结构式PictureBox.Image = Nothing

        infotextBox2.Text = ""
        FileNemeLabel.Text = ""
        无图button.Enabled = False
    End Sub


    Private Sub toolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Switches the current file to editing. Setting blSave to False makes closing ask to save
        ' and makes UPDataButton7_Click refuse to submit.
        blSave = False
        Edit()
        ViewTob()
        splitContainer1.Panel2Collapsed = False
        splitContainer1.Panel1Collapsed = True
    End Sub

    Private Sub toolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Returns to the read-only view, filling Panel1 again through Read.
        Read()
        splitContainer1.Panel1Collapsed = False
        splitContainer1.Panel2Collapsed = True


    End Sub

End Class

End Namespace
