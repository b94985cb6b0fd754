Namespace newChem
    Partial Class FormUp
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' 必需的设计器变量。
        ''' </summary>
        Private components As System.ComponentModel.IContainer = Nothing

        ''' <summary>
        ''' 清理所有正在使用的资源。
        ''' </summary>
        ''' <param name="disposing">如果应释放托管资源，为 true；否则为 false。</param>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso (components IsNot Nothing) Then
                components.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

#Region "Windows 窗体设计器生成的代码"

        ''' <summary>
        ''' 设计器支持所需的方法 - 不要修改
        ''' 使用代码编辑器修改此方法的内容。
        ''' </summary>
        Private Sub InitializeComponent()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormUp))
            Me.statusStrip1 = New System.Windows.Forms.StatusStrip()
            Me.statusText = New System.Windows.Forms.ToolStripStatusLabel()
            Me.toolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
            Me.txtFilePath = New System.Windows.Forms.TextBox()
            Me.label1 = New System.Windows.Forms.Label()
            Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog()
            Me.btnStartStop = New System.Windows.Forms.Button()
            Me.lblFileSizeUpload = New System.Windows.Forms.Label()
            Me.tabControl1 = New System.Windows.Forms.TabControl()
            Me.tabPage1 = New System.Windows.Forms.TabPage()
            Me.lblts = New System.Windows.Forms.Label()
            Me.label4 = New System.Windows.Forms.Label()
            Me.label3 = New System.Windows.Forms.Label()
            Me.textBox1 = New System.Windows.Forms.TextBox()
            Me.label2 = New System.Windows.Forms.Label()
            Me.btnBrowse = New System.Windows.Forms.Button()
            Me.tabPage2 = New System.Windows.Forms.TabPage()
            Me.dataGridView1 = New System.Windows.Forms.DataGridView()
            Me.workerGetFileList = New System.ComponentModel.BackgroundWorker()
            Me.fileTransferUpload1 = New newChem.FileTransferUpload()
            Me.statusStrip1.SuspendLayout()
            Me.tabControl1.SuspendLayout()
            Me.tabPage1.SuspendLayout()
            Me.tabPage2.SuspendLayout()
            CType(Me.dataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'statusStrip1
            '
            Me.statusStrip1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.statusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusText, Me.toolStripProgressBar1})
            Me.statusStrip1.Location = New System.Drawing.Point(0, 246)
            Me.statusStrip1.Name = "statusStrip1"
            Me.statusStrip1.Size = New System.Drawing.Size(781, 22)
            Me.statusStrip1.SizingGrip = False
            Me.statusStrip1.TabIndex = 0
            '
            'statusText
            '
            Me.statusText.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
            Me.statusText.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.statusText.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
            Me.statusText.ImageTransparentColor = System.Drawing.Color.Transparent
            Me.statusText.Name = "statusText"
            Me.statusText.Size = New System.Drawing.Size(35, 17)
            Me.statusText.Text = "就绪"
            '
            'toolStripProgressBar1
            '
            Me.toolStripProgressBar1.Name = "toolStripProgressBar1"
            Me.toolStripProgressBar1.Size = New System.Drawing.Size(150, 16)
            Me.toolStripProgressBar1.Step = 1
            Me.toolStripProgressBar1.Visible = False
            '
            'txtFilePath
            '
            Me.txtFilePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.txtFilePath.BackColor = System.Drawing.Color.WhiteSmoke
            Me.txtFilePath.Location = New System.Drawing.Point(75, 14)
            Me.txtFilePath.Name = "txtFilePath"
            Me.txtFilePath.ReadOnly = True
            Me.txtFilePath.Size = New System.Drawing.Size(467, 23)
            Me.txtFilePath.TabIndex = 1
            AddHandler Me.txtFilePath.TextChanged, AddressOf Me.txtFilePath_TextChanged
            '
            'label1
            '
            Me.label1.AutoSize = True
            Me.label1.Location = New System.Drawing.Point(6, 17)
            Me.label1.Name = "label1"
            Me.label1.Size = New System.Drawing.Size(63, 14)
            Me.label1.TabIndex = 2
            Me.label1.Text = "本地文件"
            '
            'btnStartStop
            '
            Me.btnStartStop.Enabled = False
            Me.btnStartStop.Location = New System.Drawing.Point(663, 14)
            Me.btnStartStop.Name = "btnStartStop"
            Me.btnStartStop.Size = New System.Drawing.Size(75, 64)
            Me.btnStartStop.TabIndex = 7
            Me.btnStartStop.Text = "开始上传"
            Me.btnStartStop.UseVisualStyleBackColor = True
            AddHandler Me.btnStartStop.Click, AddressOf Me.btnStartStop_Click
            '
            'lblFileSizeUpload
            '
            Me.lblFileSizeUpload.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.lblFileSizeUpload.AutoSize = True
            Me.lblFileSizeUpload.Location = New System.Drawing.Point(26, 194)
            Me.lblFileSizeUpload.Name = "lblFileSizeUpload"
            Me.lblFileSizeUpload.Size = New System.Drawing.Size(91, 14)
            Me.lblFileSizeUpload.TabIndex = 8
            Me.lblFileSizeUpload.Text = "            "
            Me.lblFileSizeUpload.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'tabControl1
            '
            Me.tabControl1.Controls.Add(Me.tabPage1)
            Me.tabControl1.Controls.Add(Me.tabPage2)
            Me.tabControl1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.tabControl1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.tabControl1.Location = New System.Drawing.Point(0, 0)
            Me.tabControl1.Name = "tabControl1"
            Me.tabControl1.SelectedIndex = 0
            Me.tabControl1.Size = New System.Drawing.Size(781, 246)
            Me.tabControl1.TabIndex = 11
            AddHandler Me.tabControl1.Click, AddressOf Me.tabControl1_Click
            '
            'tabPage1
            '
            Me.tabPage1.Controls.Add(Me.lblts)
            Me.tabPage1.Controls.Add(Me.label4)
            Me.tabPage1.Controls.Add(Me.label3)
            Me.tabPage1.Controls.Add(Me.textBox1)
            Me.tabPage1.Controls.Add(Me.label2)
            Me.tabPage1.Controls.Add(Me.btnBrowse)
            Me.tabPage1.Controls.Add(Me.btnStartStop)
            Me.tabPage1.Controls.Add(Me.txtFilePath)
            Me.tabPage1.Controls.Add(Me.label1)
            Me.tabPage1.Controls.Add(Me.lblFileSizeUpload)
            Me.tabPage1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.tabPage1.Location = New System.Drawing.Point(4, 26)
            Me.tabPage1.Name = "tabPage1"
            Me.tabPage1.Padding = New System.Windows.Forms.Padding(3)
            Me.tabPage1.Size = New System.Drawing.Size(773, 216)
            Me.tabPage1.TabIndex = 0
            Me.tabPage1.Text = "上传"
            Me.tabPage1.UseVisualStyleBackColor = True
            '
            'lblts
            '
            Me.lblts.AutoSize = True
            Me.lblts.ForeColor = System.Drawing.Color.Blue
            Me.lblts.Location = New System.Drawing.Point(75, 84)
            Me.lblts.Name = "lblts"
            Me.lblts.Size = New System.Drawing.Size(0, 14)
            Me.lblts.TabIndex = 17
            '
            'label4
            '
            Me.label4.AutoSize = True
            Me.label4.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.label4.Location = New System.Drawing.Point(80, 154)
            Me.label4.Name = "label4"
            Me.label4.Size = New System.Drawing.Size(323, 32)
            Me.label4.TabIndex = 16
            Me.label4.Text = "2、上传后如有修改，请与审核人员联系；" & vbCrLf & "3、请注意PDF分辨率应不高于300dpi。"
            '
            'label3
            '
            Me.label3.AutoSize = True
            Me.label3.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.label3.Location = New System.Drawing.Point(12, 120)
            Me.label3.Name = "label3"
            Me.label3.Size = New System.Drawing.Size(745, 32)
            Me.label3.TabIndex = 15
            Me.label3.Text = "注意：  1、上传文件为PDF格式文件，文件名应为SN号，如：打印件SN号为CX00-ABCD-0102-0304" & vbCrLf &
                "          申报人文件名应为" & ChrW(&H201C) & "CX00ABCD01020304.pdf" & ChrW(&H201D) & "；" & vbCrLf
            '
            'textBox1
            '
            Me.textBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.textBox1.BackColor = System.Drawing.Color.White
            Me.textBox1.Location = New System.Drawing.Point(75, 53)
            Me.textBox1.Name = "textBox1"
            Me.textBox1.Size = New System.Drawing.Size(467, 23)
            Me.textBox1.TabIndex = 13
            AddHandler Me.textBox1.Enter, AddressOf Me.textBox1_Enter
            AddHandler Me.textBox1.Leave, AddressOf Me.textBox1_Leave
            '
            'label2
            '
            Me.label2.AutoSize = True
            Me.label2.Location = New System.Drawing.Point(48, 56)
            Me.label2.Name = "label2"
            Me.label2.Size = New System.Drawing.Size(21, 14)
            Me.label2.TabIndex = 14
            Me.label2.Text = "SN"
            '
            'btnBrowse
            '
            Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnBrowse.Location = New System.Drawing.Point(565, 14)
            Me.btnBrowse.Name = "btnBrowse"
            Me.btnBrowse.Size = New System.Drawing.Size(75, 64)
            Me.btnBrowse.TabIndex = 12
            Me.btnBrowse.Text = "选择" & vbCrLf & "PDF文件"
            Me.btnBrowse.UseVisualStyleBackColor = True
            AddHandler Me.btnBrowse.Click, AddressOf Me.btnBrowse_Click
            '
            'tabPage2
            '
            Me.tabPage2.Controls.Add(Me.dataGridView1)
            Me.tabPage2.Location = New System.Drawing.Point(4, 26)
            Me.tabPage2.Name = "tabPage2"
            Me.tabPage2.Size = New System.Drawing.Size(773, 216)
            Me.tabPage2.TabIndex = 1
            Me.tabPage2.Text = "上传记录"
            Me.tabPage2.UseVisualStyleBackColor = True
            '
            'dataGridView1
            '
            Me.dataGridView1.AllowUserToAddRows = False
            Me.dataGridView1.AllowUserToDeleteRows = False
            Me.dataGridView1.AllowUserToResizeRows = False
            Me.dataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
            Me.dataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
            Me.dataGridView1.BackgroundColor = System.Drawing.Color.White
            Me.dataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.dataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.dataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.dataGridView1.Location = New System.Drawing.Point(0, 0)
            Me.dataGridView1.Name = "dataGridView1"
            Me.dataGridView1.ReadOnly = True
            Me.dataGridView1.RowTemplate.Height = 23
            Me.dataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dataGridView1.Size = New System.Drawing.Size(773, 216)
            Me.dataGridView1.TabIndex = 0
            AddHandler Me.dataGridView1.RowPostPaint, AddressOf Me.dataGridView1_RowPostPaint
            '
            'fileTransferUpload1
            '
            Me.fileTransferUpload1.WorkerReportsProgress = True
            Me.fileTransferUpload1.WorkerSupportsCancellation = True
            AddHandler Me.fileTransferUpload1.ProgressChanged, AddressOf Me.fileTransfer_ProgressChanged
            AddHandler Me.fileTransferUpload1.RunWorkerCompleted, AddressOf Me.fileTransferUpload1_RunWorkerCompleted
            '
            'FormUp
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(781, 268)
            Me.Controls.Add(Me.tabControl1)
            Me.Controls.Add(Me.statusStrip1)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
            Me.MaximizeBox = False
            Me.Name = "FormUp"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "文件上传"
            AddHandler Me.Load, AddressOf Me.FormUp_Load
            Me.statusStrip1.ResumeLayout(False)
            Me.statusStrip1.PerformLayout()
            Me.tabControl1.ResumeLayout(False)
            Me.tabPage1.ResumeLayout(False)
            Me.tabPage1.PerformLayout()
            Me.tabPage2.ResumeLayout(False)
            CType(Me.dataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

#End Region

        Private statusStrip1 As System.Windows.Forms.StatusStrip
        Private statusText As System.Windows.Forms.ToolStripStatusLabel
        Private toolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
        Private txtFilePath As System.Windows.Forms.TextBox
        Private label1 As System.Windows.Forms.Label
        Private openFileDialog1 As System.Windows.Forms.OpenFileDialog
        Private btnStartStop As System.Windows.Forms.Button
        Private lblFileSizeUpload As System.Windows.Forms.Label
        Private tabControl1 As System.Windows.Forms.TabControl
        Private tabPage1 As System.Windows.Forms.TabPage
        Private btnBrowse As System.Windows.Forms.Button
        Private workerGetFileList As System.ComponentModel.BackgroundWorker
        Private fileTransferUpload1 As newChem.FileTransferUpload
        Private tabPage2 As System.Windows.Forms.TabPage
        Private dataGridView1 As System.Windows.Forms.DataGridView
        Private textBox1 As System.Windows.Forms.TextBox
        Private label2 As System.Windows.Forms.Label
        Private label3 As System.Windows.Forms.Label
        Private label4 As System.Windows.Forms.Label
        Private lblts As System.Windows.Forms.Label
    End Class
End Namespace
