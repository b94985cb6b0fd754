' Loads a record from an XML data file into a form that holds contact details, three rich-text
' name and formula boxes and a structure picture. It also lets the user replace that picture and
' lays out the controls again whenever the form is resized. ViewTob fills the private U fields and
' the controls from dataFile. The picture handlers, the toolbar state methods (Read, Edit) and the
' layout code all act on the same controls. StringFormat shortens the file-name label, and
' FormtStrSave turns a rich-text box into plain text with style markers. Showf must run before
' Closef, because both use the shared flash dialog, which lives on its own thread.
Imports EditMolecularFormula
Imports System.ComponentModel
Imports System.Text
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.IO
Imports System.Threading
Imports System.Drawing
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Drawing.Image
Imports System.Security.Cryptography
Imports dorravan
Imports System.Windows.Forms
Imports System.Xml
Namespace newChem
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    <System.Runtime.InteropServices.DllImport("wininet.dll")> _
  Private Shared Function InternetGetConnectedState(ByVal Description As Integer, ByVal ReservedValue As Integer) As Boolean
    End Function
    ''' <summary>
    ''' Returns the result of the wininet connected-state call, with 0 for both arguments.
    ''' Form1_Load only warns with a message box when it returns False; nothing is blocked.
    ''' </summary>
    Shared Function IsConnectedToInternet() As Boolean
        Dim Description As Integer
        Return InternetGetConnectedState(Description, 0)
    End Function
    ''' <summary>
    ''' Starts False in New and is flipped by splitButton1_Click, which then reruns the layout in
    ''' Form1_Resize.
    ''' </summary>
    Dim sp As Boolean '选中的项是否按照title属性判断
    '文件名称  
    Private m_nFirstCharOnPage As Integer  '页面上的第一个字符索引  
    Private m_nFirstCharOnPage1 As Integer  '页面上的第一个字符索引  
    Private m_nFirstCharOnPage2 As Integer  '页面上的第一个字符索引  

    Dim SelectPic As Boolean  '是否粘贴了图片
    Dim strAddress As String '保存文件路径\文件名
    ''' <summary>
    ''' The picture handlers (select, clear and paste) set this to True whenever the structure
    ''' picture changes.
    ''' </summary>
    Dim blChange As Boolean '保存当前的值是否已经修改（要求保存）

    Dim blFirstSave As Boolean '读取或保存以后，这段代码用来判断当前的各控件值与刚刚读取或保存的时那个值是不是一控的，防止仅仅修改了一下格式但是其实没有任何文字改动也要求保存，写代码的时候要注意在每次读取或者保存以后更新用于判断的哪一个初始值，防止误判。

    Dim blSave As Boolean '保存

    ''' <summary>
    ''' Holds the NNS column after eny.encrypt. ViewTob shows it as the SN label, which needs at
    ''' least 20 characters.
    ''' </summary>
    Dim LoadSN As String

    ''' <summary>
    ''' These U fields keep the last values ViewTob read for each column, after eny.encrypt and
    ''' Trim. Most of them are also copied into a control, but the three T fields are only stored.
    ''' </summary>
    Dim U单位名称 As String
    Dim U第一联系人 As String
    Dim U首选Email As String
    Dim UCountry As String
    Dim UProvince As String
    Dim UCity As String
    Dim UArea As String
    Dim UAddress As String
    Dim U邮编 As String
    Dim U电话区号 As String
    Dim U首选联系电话 As String
    Dim U首选传真号码 As String
    Dim U结果通知方式 As String
    Dim U结果通知方式s As String
    Dim U企业备注 As String
    Dim UCASNo As String
    Dim U中文化学名F As String
    Dim U英文化学名F As String
    Dim U化学分子式F As String
    Dim U物质备注 As String
    Dim U保存时间 As String
    Dim U中文化学名T As String
    Dim U英文化学名T As String
    Dim U化学分子式T As String
    Dim U结构式 As String
    Private flash As Flash
    Dim FN As String
    Dim strPrintSN As String
    Private emfs As EMF
    Dim CurrentVersion As String = "2.0.0.0"
    ''' <summary>
    ''' It starts with a backslash, like the "\Def.ini" suffix that Form1_Load appends to
    ''' Application.StartupPath.
    ''' </summary>
    Dim FileName As String = "\Sys.ini"

    ''' <summary>
    ''' 必需的设计器变量。
    ''' </summary>
    Private components As System.ComponentModel.IContainer = Nothing
    ''' <summary>
    ''' This is the path that ViewTob reads twice: once with DataSet.ReadXml and once with
    ''' XmlDocument.Load. It must be set before ViewTob runs.
    ''' </summary>
    Public dataFile As String = ""
    Public olddataFile As String = ""
    Public intSoftId As Integer = 0


    Dim sn As String = "" ''序列号  
    Dim intPrint As Integer = 0  ''仅打印一次   为0未打印   
    Dim istj As Integer = 0  ''申报是否提交 为0 未提交   

    Private allowClose As Boolean = False  ''上传门户网站时，不警示是否保存 
    Dim newfilestr As String = ""
    ''' <summary>
    ''' ConfigurationManager.AppSettings returns Nothing when the XMLurl key is missing from the
    ''' config file.
    ''' </summary>
    Private XMLurl As String = System.Configuration.ConfigurationManager.AppSettings("XMLurl")

    Private toolStrip1 As System.Windows.Forms.ToolStrip
    Private statusStrip1 As System.Windows.Forms.StatusStrip
    Private imageList1 As System.Windows.Forms.ImageList
    Private groupBox2 As System.Windows.Forms.GroupBox
    Private panel1 As System.Windows.Forms.Panel
    Private label4 As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    Private label2 As System.Windows.Forms.Label
    Private CAStextBox2 As System.Windows.Forms.TextBox
    Private label1 As System.Windows.Forms.Label
    Private splitContainer2 As System.Windows.Forms.SplitContainer
    Private toolStrip4 As System.Windows.Forms.ToolStrip
    Private toolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Private FileNemeLabel As System.Windows.Forms.ToolStripLabel
    Private toolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Private 选择图片Button4 As System.Windows.Forms.ToolStripButton
    Private toolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Private 无图button As System.Windows.Forms.ToolStripButton
    Private PrintView As System.Windows.Forms.ToolStripButton
    Private toolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Private openFileDialog1 As System.Windows.Forms.OpenFileDialog
    Private 粘贴Button5 As System.Windows.Forms.ToolStripButton
    Private toolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Private toolStripSeparator19 As System.Windows.Forms.ToolStripSeparator

    Private printDialog1 As PrintDialog
    Private printPreviewDialog1 As PrintPreviewDialog
    Private openFileDialog2 As OpenFileDialog
    Private printDocument1 As Printing.PrintDocument
    Private pageSetupDialog1 As PageSetupDialog
    Private toolStripButton6 As System.Windows.Forms.ToolStripButton
    Private tabControl1 As System.Windows.Forms.TabControl
    Private 申报人信息 As System.Windows.Forms.TabPage
    Private 物质信息 As System.Windows.Forms.TabPage
    Private SaveButton4 As System.Windows.Forms.ToolStripButton
    Private CancelButton5 As System.Windows.Forms.ToolStripButton
    Private label5 As System.Windows.Forms.Label
    Private f备注textBox1 As System.Windows.Forms.TextBox
    Private f首选传真号码TextBox As System.Windows.Forms.TextBox
    Private f首选联系电话TextBox As System.Windows.Forms.TextBox
    Private f电话区号TextBox As System.Windows.Forms.TextBox
    Private f邮编TextBox As System.Windows.Forms.TextBox
    Private flowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Private f国家ComboBox As System.Windows.Forms.ComboBox
    Private f省ComboBox As System.Windows.Forms.ComboBox
    Private f市ComboBox As System.Windows.Forms.ComboBox
    Private f地区ComboBox As System.Windows.Forms.ComboBox
    Private f地址TextBox As System.Windows.Forms.TextBox
    Private f首选EmailTextBox As System.Windows.Forms.TextBox
    Private f第一联系人TextBox As System.Windows.Forms.TextBox
    Private f单位名称TextBox As System.Windows.Forms.TextBox

    Private toolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Private toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator

    Private tl2 As System.Windows.Forms.ToolStripStatusLabel
    Private timer1 As System.Windows.Forms.Timer
    Private toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private UPDataButton7 As System.Windows.Forms.ToolStripButton
    Private toolStripSeparator10 As System.Windows.Forms.ToolStripSeparator


    Private toolStripSeparator12 As System.Windows.Forms.ToolStripSeparator


    Private label11 As System.Windows.Forms.TextBox
    Private label6 As System.Windows.Forms.Label
    Private label7 As System.Windows.Forms.Label
    Private label12 As System.Windows.Forms.Label
    Private button4 As System.Windows.Forms.Button
    Private button3 As System.Windows.Forms.Button
    Private button2 As System.Windows.Forms.Button

    Private label13 As System.Windows.Forms.Label


    Private zhengshidayinToolStripMenuItem As System.Windows.Forms.ToolStripButton
    Private str提示 As System.Windows.Forms.ToolStripLabel
    Private panel2 As System.Windows.Forms.Panel
    Private toolStrip2 As System.Windows.Forms.ToolStrip
    Private toolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Private toolStripButton7 As System.Windows.Forms.ToolStripButton
    Private button5 As System.Windows.Forms.Button
    Private textBox1 As System.Windows.Forms.TextBox
    Private label14 As System.Windows.Forms.Label
    Private label15 As System.Windows.Forms.LinkLabel
    Private radioButton2 As System.Windows.Forms.RadioButton
    Private radioButton1 As System.Windows.Forms.RadioButton

    Private label17 As System.Windows.Forms.Label
    Private toolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Private label18 As System.Windows.Forms.Label
    Private infotextBox2 As System.Windows.Forms.TextBox
    Private toolStrip5 As System.Windows.Forms.ToolStrip
    Private toolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Private toolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Public f结构式PictureBox As System.Windows.Forms.PictureBox
    Private toolStripSeparator14 As System.Windows.Forms.ToolStripSeparator


    Private contextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Private 粘贴ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private label19 As System.Windows.Forms.Label
    Private splitContainer1 As System.Windows.Forms.SplitContainer

    Private webBrowser1 As WebBrowser
    Private toolStripSeparator3 As ToolStripSeparator
    Private toolStripButton2 As ToolStripButton
    Private toolStripButton3 As ToolStripButton
    Private f中文化学名RTFRichTextBox As EMF
    Private f化学分子式RTFRichTextBox As EMF
    Private f英文化学名RTFRichTextBox As EMF
    Private toolStripButton5 As ToolStripButton
    Private label20 As Label
    Private radioButton3 As RadioButton
    Private button1 As Button
    Private toolStripDropDownButton1 As ToolStripDropDownButton
    Private 用户指南ToolStripMenuItem As ToolStripMenuItem
    Private 网页提交ToolStripMenuItem As ToolStripMenuItem
    Private toolStripLabel5 As ToolStripLabel
    Private label21 As Label

    Private toolStripButton1 As ToolStripButton
    Private toolStripSeparator5 As ToolStripSeparator
    Private label22 As Label

    ''' <summary>
    ''' The designer controls must exist before any field or handler uses them, so
    ''' InitializeComponent runs first.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        sp = False
    End Sub

    Private Declare Function WritePrivateProfileString Lib "kernel32" (ByVal section As String, ByVal key As String, ByVal val As String, ByVal filePath As String) As Long
    Private Declare Function GetPrivateProfileString Lib "kernel32" (ByVal section As String, ByVal key As String, ByVal def As String, ByVal retVal As StringBuilder, ByVal size As Integer, ByVal filePath As String) As Integer

    '写入ini文件
    Public Sub IniWriteValue(ByVal Section As String, ByVal Key As String, ByVal Value As String, ByVal filepath As String)
        ' Passes the values straight to the kernel32 INI writer and ignores its return value.
        ' Form1_Load uses it to store the Today key in Def.ini.
        WritePrivateProfileString(Section, Key, Value, filepath)
    End Sub

    '读取ini文件
    Public Function IniReadValue(ByVal Section As String, ByVal Key As String, ByVal filepath As String) As String
        ' The 255-character buffer sets the limit, so longer values are cut off. A missing key,
        ' section or file returns the "" default.
        Dim temp As System.Text.StringBuilder = New System.Text.StringBuilder(255)
        GetPrivateProfileString(Section, Key, "", temp, 255, filepath)
        Return temp.ToString
    End Function

    Private Sub ViewTob()

        ' The three rich boxes are cleared first, so a file with no table or no rows leaves them
        ' blank.
        f中文化学名RTFRichTextBox.FormtStrRead("")
        f英文化学名RTFRichTextBox.FormtStrRead("")
        f化学分子式RTFRichTextBox.FormtStrRead("")
        ' ReadXml is not inside a Try, so a missing or malformed dataFile raises an exception out
        ' of ViewTob.
        Dim tmpDataSet As New DataSet
        tmpDataSet.ReadXml(dataFile)
        '结构式
        f结构式PictureBox.Image = Nothing
        ' Only the first table is read. Each row overwrites the same fields and controls, so the
        ' last row is the one that stays on screen.
        If tmpDataSet.Tables.Count <> 0 Then
            Dim tmpDataTable As DataTable = tmpDataSet.Tables(0)
            For i As Integer = 0 To tmpDataTable.Rows.Count - 1
                Try
                    ' The value is split into five groups of four characters. For example,
                    ' 12345678901234567890 becomes "SN: 1234-5678-9012-3456-7890". A shorter value
                    ' makes Substring throw, and the label is then cleared.
                    LoadSN = eny.encrypt(tmpDataTable.Rows(i)("NNS").ToString)
                    label11.Text = "SN: " & LoadSN.Substring(0, 4) & "-" & LoadSN.Substring(4, 4) & _
                    "-" & LoadSN.Substring(8, 4) & "-" & LoadSN.Substring(12, 4) & "-" & LoadSN.Substring(16, 4)

                Catch
                    label11.Text = ""
                End Try

                ' Every column is read inside its own Try. A missing column or a failing
                ' eny.encrypt call gives "" for that field only, so files without some columns
                ' still load.
                Try
                    U单位名称 = eny.encrypt(tmpDataTable.Rows(i)("AAA").ToString).Trim
                Catch
                    U单位名称 = ""
                End Try
                f单位名称TextBox.Text = U单位名称

                Try
                    U第一联系人 = eny.encrypt(tmpDataTable.Rows(i)("ULL").ToString).Trim
                Catch
                    U第一联系人 = ""
                End Try
                f第一联系人TextBox.Text = U第一联系人
                Try
                    U首选Email = eny.encrypt(tmpDataTable.Rows(i)("MAA").ToString).Trim
                Catch
                    U首选Email = ""
                End Try
                f首选EmailTextBox.Text = U首选Email
                Try
                    UCountry = eny.encrypt(tmpDataTable.Rows(i)("TTS").ToString).Trim
                Catch
                    UCountry = ""
                End Try
                Try
                    UProvince = eny.encrypt(tmpDataTable.Rows(i)("CEP").ToString).Trim
                Catch
                    UProvince = ""

                End Try
                Try
                    UCity = eny.encrypt(tmpDataTable.Rows(i)("TYI").ToString).Trim
                Catch
                    UCity = ""
                End Try
                Try
                    UArea = eny.encrypt(tmpDataTable.Rows(i)("EUA").ToString).Trim
                Catch
                    UArea = ""

                End Try
                Try
                    UAddress = eny.encrypt(tmpDataTable.Rows(i)("SSD").ToString).Trim
                Catch
                    UAddress = ""
                End Try
                ' The location values are written to the combo boxes' Text, so a value that is not
                ' in a list still shows.
                f国家ComboBox.Text = UCountry
                f省ComboBox.Text = UProvince
                f市ComboBox.Text = UCity
                f地区ComboBox.Text = UArea
                f地址TextBox.Text = UAddress
                Try
                    U邮编 = eny.encrypt(tmpDataTable.Rows(i)("PUZ").ToString).Trim
                Catch
                    U邮编 = ""
                End Try
                f邮编TextBox.Text = U邮编
                Try
                    U电话区号 = eny.encrypt(tmpDataTable.Rows(i)("DOO").ToString).Trim
                Catch
                    U电话区号 = ""
                End Try
                f电话区号TextBox.Text = U电话区号
                Try
                    U首选联系电话 = eny.encrypt(tmpDataTable.Rows(i)("HEP").ToString).Trim
                Catch
                    U首选联系电话 = ""
                End Try
                f首选联系电话TextBox.Text = U首选联系电话
                Try
                    U首选传真号码 = eny.encrypt(tmpDataTable.Rows(i)("XXF").ToString).Trim
                Catch
                    U首选传真号码 = ""
                End Try
                f首选传真号码TextBox.Text = U首选传真号码
                Try
                    U结果通知方式 = eny.encrypt(tmpDataTable.Rows(i)("QXF").ToString).Trim
                Catch
                    U结果通知方式 = ""
                End Try

                ' "0", "1" and "2" check radioButton1, 2 and 3 (as Save writes them); any other
                ' value, "" too, leaves all three unchecked.
                If U结果通知方式 = "2" Then
                    radioButton1.Checked = False
                    radioButton2.Checked = False
                    radioButton3.Checked = True

                End If
                If U结果通知方式 <> "2" Then
                    radioButton1.Checked = (U结果通知方式 = "0")
                    radioButton2.Checked = (U结果通知方式 = "1")
                    radioButton3.Checked = False

                End If

                Try
                    U企业备注 = eny.encrypt(tmpDataTable.Rows(i)("OOO").ToString).Trim
                Catch
                    U企业备注 = ""
                End Try
                f备注textBox1.Text = U企业备注
                Try
                    UCASNo = eny.encrypt(tmpDataTable.Rows(i)("JKJ").ToString).Trim
                Catch
                    UCASNo = ""
                End Try
                CAStextBox2.Text = UCASNo
                Try
                    U中文化学名F = eny.encrypt(tmpDataTable.Rows(i)("KLP").ToString).Trim
                Catch
                    U中文化学名F = ""
                End Try
                ' The stored marker text goes to the EMF control's FormtStrRead. The matching text
                ' is produced from a RichTextBox by FormtStrSave on this form.
                f中文化学名RTFRichTextBox.FormtStrRead(U中文化学名F)
                Try
                    U英文化学名F = eny.encrypt(tmpDataTable.Rows(i)("VGH").ToString).Trim
                Catch
                    U英文化学名F = ""
                End Try
                f英文化学名RTFRichTextBox.FormtStrRead(U英文化学名F)
                Try
                    U化学分子式F = eny.encrypt(tmpDataTable.Rows(i)("WPJ").ToString).Trim
                Catch
                    U化学分子式F = ""
                End Try
                f化学分子式RTFRichTextBox.FormtStrRead(U化学分子式F)
                Try
                    U物质备注 = eny.encrypt(tmpDataTable.Rows(i)("QFO").ToString).Trim
                Catch
                    U物质备注 = ""
                End Try
                infotextBox2.Text = U物质备注

                Try
                    U保存时间 = eny.encrypt(tmpDataTable.Rows(i)("ZSW").ToString).Trim
                Catch
                    U保存时间 = ""
                End Try
                ' This replaces the 创建日期 text with today's date that Form1_Load wrote.
                label5.Text = "创建时间: " & U保存时间
                Try
                    ' These three T values go only into their U fields; no control shows them
                    ' here.
                    U中文化学名T = eny.encrypt(tmpDataTable.Rows(i)("HNE").ToString).Trim
                Catch
                    U中文化学名T = ""
                End Try

                Try
                    U英文化学名T = eny.encrypt(tmpDataTable.Rows(i)("NET").ToString).Trim
                Catch
                    U英文化学名T = ""
                End Try

                Try
                    U化学分子式T = eny.encrypt(tmpDataTable.Rows(i)("LKK").ToString).Trim
                Catch
                    U化学分子式T = ""

                End Try

            Next
        End If

        ' The picture is read in a second pass. The first attribute of each /NewChem/Table/CDK
        ' node goes through eny.encrypt and then Base64 decoding, and when there are several nodes
        ' the last one wins. Any failure, such as a missing file, bad Base64 or bytes that are not
        ' an image, clears the picture and disables the clear button.
        Try
            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.Load(dataFile)
            Dim xmlNodes As XmlNodeList = xmlDoc.SelectNodes("/NewChem/Table/CDK")
            For Each xn As XmlNode In xmlNodes
                U结构式 = eny.encrypt(xn.Attributes(0).InnerText)

                Dim imageData As Byte() = Convert.FromBase64String(U结构式)
                ' The stream is left open because a Bitmap built from a stream needs that stream
                ' for as long as the bitmap is in use.
                Dim imageStream As New MemoryStream()
                imageStream.Write(imageData, 0, imageData.Length)
                imageStream.Flush()
                Dim bm1 As New Bitmap(imageStream)

                If bm1 Is Nothing Then
                    f结构式PictureBox.Image = Nothing
                    选择图片Button4.Enabled = True
                    粘贴Button5.Enabled = True
                    无图button.Enabled = False
                Else
                    f结构式PictureBox.Image = bm1
                    ' The picture is zoomed when it is larger than the box in either direction,
                    ' and centered at full size otherwise. For example, a 300x200 image in a
                    ' 250x250 box gets Zoom.
                    If f结构式PictureBox.Image.Height > f结构式PictureBox.Height _
                Or f结构式PictureBox.Image.Width > f结构式PictureBox.Width Then
                        f结构式PictureBox.SizeMode = PictureBoxSizeMode.Zoom
                    Else
                        f结构式PictureBox.SizeMode = PictureBoxSizeMode.CenterImage

                    End If
                    选择图片Button4.Enabled = True
                    粘贴Button5.Enabled = True
                    无图button.Enabled = True
                End If


            Next
        Catch
            f结构式PictureBox.Image = Nothing
            选择图片Button4.Enabled = True
            粘贴Button5.Enabled = True
            无图button.Enabled = False
        End Try

    End Sub
    ''' <summary>
    ''' The form is shown and messages are pumped before the INI and network work, so the window
    ''' appears first.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        toolStripLabel5.Text = "VER " & System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
        splitContainer1.Panel1Collapsed = True
        splitContainer1.Panel2Collapsed = False
        Show()
        Application.DoEvents()

        ' On the first start an empty Def.ini is created and nothing is written to it. The
        ' Default/Today key is written only on later starts, when the file already exists.
        If Not File.Exists(Application.StartupPath & "\Def.ini") Then
            Dim dMyStreamDef As New FileStream(Application.StartupPath & "\Def.ini", FileMode.Create)
            dMyStreamDef.Close()
        Else
            IniWriteValue("Default", "Today", DateTime.Today.ToString, Application.StartupPath & "\Def.ini")
        End If

        ' Edit disables toolStripButton6, so it is enabled again right after; this order must be
        ' kept.
        Edit()
        toolStripButton6.Enabled = True
        无图button.Enabled = False
        splitContainer1.Panel1Collapsed = True
        splitContainer1.Panel2Collapsed = False
        ' Only the formula box shows its molecule button; the two name boxes hide theirs.
        f中文化学名RTFRichTextBox.ShowMolButton(False)
        f英文化学名RTFRichTextBox.ShowMolButton(False)
        f化学分子式RTFRichTextBox.ShowMolButton(True)

        f中文化学名RTFRichTextBox.ShowToolButtonText(True)
        f英文化学名RTFRichTextBox.ShowToolButtonText(True)
        f化学分子式RTFRichTextBox.ShowToolButtonText(True)
        If IsConnectedToInternet() = False Then
            MessageBox.Show("网络未连接！")

        End If

        label11.Visible = False
        label5.Text = "创建日期: " & DateTime.Now.ToShortDateString
        ' Index 0 tells Form1_Resize to fit the address box beside all four location combo boxes.
        ' Province then runs with that country selected.
        f国家ComboBox.SelectedIndex = 0
        Province()
    End Sub
    ''' <summary>
    ''' Runs on the thread that Showf starts. ShowDialog blocks that thread until the dialog is
    ''' closed.
    ''' </summary>
    Private Sub ShowWaitMess()
        Try
            flash.ShowDialog()
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Closef sends this to the dialog's own thread when needed. A dialog that is already disposed
    ''' is left alone.
    ''' </summary>
    Private Sub DoCloseJob()
        Try
            If Not (flash.IsDisposed) Then
                flash.Close()
            End If
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each call creates a new Flash, sets its Tishi text and shows it modally on a new thread, so
    ''' the caller returns at once. A second call replaces the flash reference, and Closef then
    ''' reaches only the newest dialog.
    ''' </summary>
    Public Sub Showf(ByVal stx As String)
        Try
            flash = New Flash
            flash.Tishi = stx
            Dim th As New Threading.Thread(AddressOf Me.ShowWaitMess)
            th.Start()
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    Public Sub Closef()
        ' Showf must have run first; otherwise flash is Nothing. Its thread may not have created
        ' the dialog yet, so this waits for the handle; the close is then marshalled onto the
        ' thread that owns the dialog whenever the caller is on a different thread.
        Threading.SpinWait.SpinUntil(Function() flash.IsHandleCreated OrElse flash.IsDisposed)
        If flash.InvokeRequired Then
            flash.Invoke(New Action(AddressOf Me.DoCloseJob))
        Else
            Me.DoCloseJob()
        End If
    End Sub

    ''' <summary>
    ''' Both branches flip sp and then redo the whole layout.
    ''' </summary>
    Private Sub splitButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        If Not sp Then
            sp = True
            Form1_Resize(sender, e)

        Else
            sp = False
            Form1_Resize(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking toolStrip2 acts the same as clicking splitButton1.
    ''' </summary>
    Private Sub toolStrip2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        splitButton1_Click(sender, e)
    End Sub
    ''' <summary>
    ''' All sizes are derived from the form width and the tab and group sizes. The handler is also
    ''' called directly from splitButton1_Click.
    ''' </summary>
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs)

        label3.Left = Me.Width \ 2 - label3.Width \ 2
        ' The usable width is the form width minus 180. For example, a width of 1000 gives 820.
        Dim tmpWd As Integer = Me.Width - (180)
        f备注textBox1.Width = tmpWd


        flowLayoutPanel2.Width = Me.Width

        ' With the first country selected, the address shares its row with four combo boxes. With
        ' 820 available and each combo 100 wide, the address gets 820 - 400 - 8 = 412. For any
        ' other country, only the country combo and 2 pixels are taken off.
        If f国家ComboBox.SelectedIndex = 0 Then
            f地址TextBox.Width = tmpWd - f国家ComboBox.Width - f省ComboBox.Width - f市ComboBox.Width - f地区ComboBox.Width - 8
        Else
            f地址TextBox.Width = tmpWd - f国家ComboBox.Width - 2

        End If
        f备注textBox1.Height = tabControl1.Height - f备注textBox1.Top - 40

        groupBox2.Width = tabControl1.Width - (22)
        ' The name panel takes 60% of the group box height, rounded by Convert.ToInt32.
        panel1.Height = Convert.ToInt32(groupBox2.Height * 0.6)

        f中文化学名RTFRichTextBox.Width = Me.Width - label2.Width - (53)
        f英文化学名RTFRichTextBox.Width = f中文化学名RTFRichTextBox.Width
        f化学分子式RTFRichTextBox.Width = f中文化学名RTFRichTextBox.Width

        ' The three boxes split the panel height minus 36 with integer division. For example, a
        ' panel 300 high gives (300 - 36) \ 3 = 88 each.
        f中文化学名RTFRichTextBox.Height = (panel1.Height - (36)) \ 3
        f英文化学名RTFRichTextBox.Height = f中文化学名RTFRichTextBox.Height
        f化学分子式RTFRichTextBox.Height = f中文化学名RTFRichTextBox.Height

        ' Each box starts one pixel above the bottom of the box before it, so their borders
        ' overlap.
        f英文化学名RTFRichTextBox.Top = f中文化学名RTFRichTextBox.Top + f中文化学名RTFRichTextBox.Height - 1
        f化学分子式RTFRichTextBox.Top = f英文化学名RTFRichTextBox.Top + f英文化学名RTFRichTextBox.Height - 1

        label2.Top = f中文化学名RTFRichTextBox.Top + 5
        label3.Top = f英文化学名RTFRichTextBox.Top + 5
        label4.Top = f化学分子式RTFRichTextBox.Top + 5
        label3.Left = label2.Left
        label4.Left = label3.Left

        ' The file-name label gets the toolbar width left after the other four items, minus 15.
        FileNemeLabel.Width = toolStrip4.Width - toolStripLabel1.Width - 选择图片Button4.Width - 无图button.Width - 粘贴Button5.Width - 15
        If FileNemeLabel.Text <> "" Then

            ' FN keeps the full text, so each resize can shorten it again for the new width, here
            ' keeping 17 leading characters.
            If Me.CreateGraphics.MeasureString(FN, FileNemeLabel.Font).Width > FileNemeLabel.Width Then
                FileNemeLabel.Text = StringFormat(FileNemeLabel.Font, FN, FileNemeLabel.Width, 17)
            Else
                FileNemeLabel.Text = FN
            End If
        End If
        button2.Top = label2.Top + 25
        button3.Top = label3.Top + 25
        button4.Top = label4.Top + 25
        label19.Top = button4.Top + 30
        ' The panel is centered only while it is visible.
        If panel2.Visible Then
            panel2.Left = Me.Width \ 2 - panel2.Width \ 2
            panel2.Top = Me.Height \ 2 - panel2.Height \ 2
        End If
    End Sub
    ''' <summary>
    ''' Shortens a string to fit a pixel width by keeping prefixCount leading characters, then
    ''' "...", then as many trailing characters as fit. When the prefix and "..." alone are too
    ''' wide, or the string is not longer than prefixCount, the fallback after the first branch is
    ''' used.
    ''' </summary>
    Public Function StringFormat(ByVal ft As Font, ByVal str As String, ByVal width As Single, ByVal prefixCount As Integer) As String
        If Me.CreateGraphics.MeasureString(str, ft).Width <= width Then
            Return str
        End If
        Dim res As String = "", tmpStr As String
        Dim size As New SizeF(0, 0)
        Dim tmpWidth As Single
        Dim Index As Integer

        Dim findLast As Boolean = False
        If prefixCount < str.Length Then
            res = str.Substring(0, prefixCount) + "..."
            size = Me.CreateGraphics.MeasureString(res, ft)
            findLast = True
        End If

        ' Characters are added from the end until the tail reaches the width left over after the
        ' prefix and "...". The Index += 1 step then drops the character that crossed the limit.
        ' Index never reaches 0, so the first character is never part of the tail.
        If findLast AndAlso size.Width < width Then
            tmpStr = ""
            tmpWidth = width - size.Width
            For Index = str.Length - 1 To 1 Step -1
                tmpStr = str(Index).ToString & tmpStr
                size = Me.CreateGraphics.MeasureString(tmpStr, ft)
                If size.Width >= tmpWidth Then
                    Index += 1
                    Exit For
                End If
            Next
            res += str.Substring(Index)
            Return res
        End If

        tmpStr = ""
        size = Me.CreateGraphics.MeasureString("...", ft)
        tmpWidth = width - size.Width
        ' Fallback path. Characters are added from the start until the text reaches the width
        ' minus the "..." width. Index -= 1 steps back one place, so Substring(0, Index) keeps
        ' only characters before the one that crossed the limit; when the first character
        ' already crosses it, only "..." is left.
        For Index = 0 To str.Length - 1
            tmpStr += str(Index).ToString
            size = Me.CreateGraphics.MeasureString(tmpStr, ft)
            If size.Width >= tmpWidth Then
                Index -= 1
                Exit For
            End If
        Next

        ' Math.Max keeps Substring from getting -1 when the first character alone is too wide.
        res = str.Substring(0, Math.Max(Index, 0)) + "..."
        Return res

    End Function

    ''' <summary>
    ''' Only files under 102,400 bytes (100 KB) are loaded; larger ones only produce a warning. For
    ''' example, 51,712 bytes is 50.5 KB, which rounds away from zero to "51 KB" in the label.
    ''' </summary>
    Private Sub 选择图片Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        openFileDialog1.Title = "打开一幅图片"
        openFileDialog1.FileName = ""
        openFileDialog1.Filter = "Gif 图片格式|*.Gif|Jpg 图片格式|*.Jpg;*.Jpeg"

        Dim dr As DialogResult = openFileDialog1.ShowDialog()

        If dr = Windows.Forms.DialogResult.OK AndAlso openFileDialog1.FileName.Length > 0 Then
            Dim fi As System.IO.FileInfo = New System.IO.FileInfo(openFileDialog1.FileName)
            If fi.Length < 102400 Then
                ' Image.FromFile keeps the file open for as long as the image is in use, so the
                ' image it replaces is released first.
                If f结构式PictureBox.Image IsNot Nothing Then f结构式PictureBox.Image.Dispose()
                f结构式PictureBox.Image = Drawing.Image.FromFile(openFileDialog1.FileName)
                If f结构式PictureBox.Image.Height > f结构式PictureBox.Height _
                Or f结构式PictureBox.Image.Width > f结构式PictureBox.Width Then
                    f结构式PictureBox.SizeMode = PictureBoxSizeMode.Zoom
                Else
                    f结构式PictureBox.SizeMode = PictureBoxSizeMode.CenterImage

                End If
                ' FN is kept so Form1_Resize can shorten it again later; this first fit keeps 5
                ' leading characters.
                FN = "文件名称:" & IO.Path.GetFileName(openFileDialog1.FileName) & "; 文件长度:" & Convert.ToString(Math.Round(fi.Length / 1024, 0, MidpointRounding.AwayFromZero)) & " KB"

                If Me.CreateGraphics.MeasureString(FN, FileNemeLabel.Font).Width > FileNemeLabel.Width Then
                    FileNemeLabel.Text = StringFormat(FileNemeLabel.Font, FN, FileNemeLabel.Width, 5)
                Else
                    FileNemeLabel.Text = FN
                End If
                FileNemeLabel.ToolTipText = FN

                SelectPic = True
                无图button.Enabled = True
                blChange = True
            Else
                MessageBox.Show("您选择的结构式图片文件大约为 " & Convert.ToString(Math.Round(fi.Length / 1024, 0, MidpointRounding.AwayFromZero)) & " KByte，该文件过大，请将文件限定在 [100KByte] 以内。", "提示：                    ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If

        End If


    End Sub


    ''' <summary>
    ''' The default button is Cancel, and only OK clears anything. The image is disposed before it
    ''' is detached, and the file name, label, tooltip and SelectPic are reset.
    ''' </summary>
    Private Sub 无图button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dr As DialogResult = MessageBox.Show("将要清除已显示的结构式图片，点击［确定/Yes］即可清除", "提示：", MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        If dr = Windows.Forms.DialogResult.OK Then
            If f结构式PictureBox.Image IsNot Nothing Then f结构式PictureBox.Image.Dispose()
            f结构式PictureBox.Image = Nothing
            SelectPic = False
            FileNemeLabel.Text = ""
            openFileDialog1.FileName = ""
            无图button.Enabled = False
            FileNemeLabel.Text = ""
            FileNemeLabel.ToolTipText = ""
            blChange = True
        End If
    End Sub
    ''' <summary>
    ''' Puts the toolbar into its viewing state: saving is off, and printing and preview are on.
    ''' </summary>
    Private Sub Read()
        toolStripButton2.Enabled = True

        SaveButton4.Enabled = False
        toolStripButton3.Enabled = False
        PrintView.Enabled = True
        toolStripButton6.Enabled = True
        zhengshidayinToolStripMenuItem.Enabled = True

    End Sub
    ''' <summary>
    ''' Puts the toolbar into its editing state: saving and cancelling are on, and the
    ''' toolStripButton6, toolStripButton2 and upload buttons are off.
    ''' </summary>
    Private Sub Edit()
        toolStripButton6.Enabled = False

        toolStripButton2.Enabled = False

        SaveButton4.Enabled = True

        toolStripButton3.Enabled = True

        CancelButton5.Enabled = True
        toolStripButton6.Enabled = False
        UPDataButton7.Enabled = False
    End Sub
    ''' <summary>
    ''' Does nothing unless the clipboard holds an image, and defaults to Cancel. A pasted image has
    ''' no file, so the file-name label, its tooltip and the dialog's file name are all cleared.
    ''' </summary>
    Private Sub 粘贴Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        If System.Windows.Forms.Clipboard.ContainsImage() Then

            Dim dr As DialogResult = MessageBox.Show("是否需要粘贴图片？", "提示：", MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
            If dr = Windows.Forms.DialogResult.OK Then
                f结构式PictureBox.Image = System.Windows.Forms.Clipboard.GetImage()
                FileNemeLabel.Text = ""
                FileNemeLabel.ToolTipText = ""
                If f结构式PictureBox.Image.Height > f结构式PictureBox.Height _
            Or f结构式PictureBox.Image.Width > f结构式PictureBox.Width Then
                    f结构式PictureBox.SizeMode = PictureBoxSizeMode.Zoom
                Else
                    f结构式PictureBox.SizeMode = PictureBoxSizeMode.CenterImage

                End If
                If f结构式PictureBox.Image Is Nothing Then
                    SelectPic = False
                    无图button.Enabled = False
                Else
                    SelectPic = True
                    FileNemeLabel.Text = ""
                    openFileDialog1.FileName = ""
                    无图button.Enabled = True
                End If


                blChange = True
            Else
                Exit Sub
            End If
        End If
    End Sub


    ''' <summary>
    ''' Form3 is created with this form as its argument but shown only when a picture exists. This
    ''' form is disabled once Form3 is shown.
    ''' </summary>
    Private Sub f结构式PictureBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frj As New Form3(Me)
        If f结构式PictureBox.Image IsNot Nothing Then
            frj.Show()
            Me.Enabled = False
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Writes each character of the box followed by a marker: 斜体 when it is italic, 上标 for a char
    ''' offset of 6 and 下标 for -6. For example, "H2O" with a subscript 2 becomes "H2下标O". Any other
    ''' offset is lost. Spaces are kept, leading ones too; line feeds are dropped.
    ''' </summary>
    Public Function FormtStrSave(ByVal rtext As RichTextBox) As String
        Dim tmpstr As String = ""
        ' The whole text is walked and each character is kept as it is, so spaces, leading ones
        ' too, stay in the output.
        Dim intTmpStep As Integer = rtext.Text.Length
        If intTmpStep > 0 Then
            For n As Integer = 0 To intTmpStep - 1
                ' Selecting each character in turn changes the box's selection, which is left on
                ' the last character afterwards.
                rtext.Select(n, 1)
                Dim tmpCstr As String = rtext.SelectedText
                tmpstr += tmpCstr
                If rtext.SelectionFont.Italic = True Then
                    tmpstr += "斜体"
                End If

                If rtext.SelectionCharOffset = 6 Then
                    tmpstr += "上标"
                ElseIf rtext.SelectionCharOffset = -6 Then
                    tmpstr += "下标"
                End If
            Next
        End If
        ' Line feeds are removed only after the markers are added. For example, "A", a line feed
        ' and "B" give "AB", and a marker written after an italic line feed stays in place.
        tmpstr = tmpstr.Replace(vbLf, "")

        Return tmpstr
    End Function

End Class
End Namespace
