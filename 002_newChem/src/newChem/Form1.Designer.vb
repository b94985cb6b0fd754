Namespace newChem
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim label8 As System.Windows.Forms.Label
        Dim f首选传真号码Label As System.Windows.Forms.Label
        Dim f首选联系电话Label As System.Windows.Forms.Label
        Dim f电话区号Label As System.Windows.Forms.Label
        Dim f邮编Label As System.Windows.Forms.Label
        Dim label9 As System.Windows.Forms.Label
        Dim label10 As System.Windows.Forms.Label
        Dim f第一联系人Label As System.Windows.Forms.Label
        Dim f单位名称Label As System.Windows.Forms.Label
        Dim label16 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip
        Me.toolStripButton6 = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.toolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.SaveButton4 = New System.Windows.Forms.ToolStripButton
        Me.toolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.PrintView = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.zhengshidayinToolStripMenuItem = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        Me.UPDataButton7 = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.toolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.toolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.CancelButton5 = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.toolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.用户指南ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.网页提交ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.str提示 = New System.Windows.Forms.ToolStripLabel
        Me.toolStripLabel5 = New System.Windows.Forms.ToolStripLabel
        Me.statusStrip1 = New System.Windows.Forms.StatusStrip
        Me.tl2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.toolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.toolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.groupBox2 = New System.Windows.Forms.GroupBox
        Me.splitContainer2 = New System.Windows.Forms.SplitContainer
        Me.f结构式PictureBox = New System.Windows.Forms.PictureBox
        Me.toolStrip4 = New System.Windows.Forms.ToolStrip
        Me.toolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.FileNemeLabel = New System.Windows.Forms.ToolStripLabel
        Me.无图button = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.粘贴Button5 = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.选择图片Button4 = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.infotextBox2 = New System.Windows.Forms.TextBox
        Me.toolStrip5 = New System.Windows.Forms.ToolStrip
        Me.toolStripLabel3 = New System.Windows.Forms.ToolStripLabel
        Me.toolStripLabel4 = New System.Windows.Forms.ToolStripLabel
        Me.panel1 = New System.Windows.Forms.Panel
        Me.label22 = New System.Windows.Forms.Label
        Me.button1 = New System.Windows.Forms.Button
        Me.f化学分子式RTFRichTextBox = New EditMolecularFormula.EMF
        Me.f英文化学名RTFRichTextBox = New EditMolecularFormula.EMF
        Me.f中文化学名RTFRichTextBox = New EditMolecularFormula.EMF
        Me.label19 = New System.Windows.Forms.Label
        Me.button4 = New System.Windows.Forms.Button
        Me.button3 = New System.Windows.Forms.Button
        Me.button2 = New System.Windows.Forms.Button
        Me.label4 = New System.Windows.Forms.Label
        Me.label3 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.CAStextBox2 = New System.Windows.Forms.TextBox
        Me.label1 = New System.Windows.Forms.Label
        Me.contextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.粘贴ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.panel2 = New System.Windows.Forms.Panel
        Me.label21 = New System.Windows.Forms.Label
        Me.label15 = New System.Windows.Forms.LinkLabel
        Me.button5 = New System.Windows.Forms.Button
        Me.textBox1 = New System.Windows.Forms.TextBox
        Me.label14 = New System.Windows.Forms.Label
        Me.toolStrip2 = New System.Windows.Forms.ToolStrip
        Me.toolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.toolStripButton7 = New System.Windows.Forms.ToolStripButton
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.printDialog1 = New System.Windows.Forms.PrintDialog
        Me.printDocument1 = New System.Drawing.Printing.PrintDocument
        Me.printPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.openFileDialog2 = New System.Windows.Forms.OpenFileDialog
        Me.pageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.tabControl1 = New System.Windows.Forms.TabControl
        Me.申报人信息 = New System.Windows.Forms.TabPage
        Me.radioButton3 = New System.Windows.Forms.RadioButton
        Me.label20 = New System.Windows.Forms.Label
        Me.label18 = New System.Windows.Forms.Label
        Me.label17 = New System.Windows.Forms.Label
        Me.radioButton2 = New System.Windows.Forms.RadioButton
        Me.radioButton1 = New System.Windows.Forms.RadioButton
        Me.label13 = New System.Windows.Forms.Label
        Me.label12 = New System.Windows.Forms.Label
        Me.label7 = New System.Windows.Forms.Label
        Me.label6 = New System.Windows.Forms.Label
        Me.label11 = New System.Windows.Forms.TextBox
        Me.label5 = New System.Windows.Forms.Label
        Me.f备注textBox1 = New System.Windows.Forms.TextBox
        Me.f首选传真号码TextBox = New System.Windows.Forms.TextBox
        Me.f首选联系电话TextBox = New System.Windows.Forms.TextBox
        Me.f电话区号TextBox = New System.Windows.Forms.TextBox
        Me.f邮编TextBox = New System.Windows.Forms.TextBox
        Me.flowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.f国家ComboBox = New System.Windows.Forms.ComboBox
        Me.f省ComboBox = New System.Windows.Forms.ComboBox
        Me.f市ComboBox = New System.Windows.Forms.ComboBox
        Me.f地区ComboBox = New System.Windows.Forms.ComboBox
        Me.f地址TextBox = New System.Windows.Forms.TextBox
        Me.f首选EmailTextBox = New System.Windows.Forms.TextBox
        Me.f第一联系人TextBox = New System.Windows.Forms.TextBox
        Me.f单位名称TextBox = New System.Windows.Forms.TextBox
        Me.物质信息 = New System.Windows.Forms.TabPage
        Me.timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.splitContainer1 = New System.Windows.Forms.SplitContainer
        Me.webBrowser1 = New WebBrowser
        label8 = New System.Windows.Forms.Label
        f首选传真号码Label = New System.Windows.Forms.Label
        f首选联系电话Label = New System.Windows.Forms.Label
        f电话区号Label = New System.Windows.Forms.Label
        f邮编Label = New System.Windows.Forms.Label
        label9 = New System.Windows.Forms.Label
        label10 = New System.Windows.Forms.Label
        f第一联系人Label = New System.Windows.Forms.Label
        f单位名称Label = New System.Windows.Forms.Label
        label16 = New System.Windows.Forms.Label
        Me.toolStrip1.SuspendLayout()
        Me.statusStrip1.SuspendLayout()
        Me.groupBox2.SuspendLayout()
        CType(Me.splitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitContainer2.Panel1.SuspendLayout()
        Me.splitContainer2.Panel2.SuspendLayout()
        Me.splitContainer2.SuspendLayout()
        CType(Me.f结构式PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.toolStrip4.SuspendLayout()
        Me.toolStrip5.SuspendLayout()
        Me.panel1.SuspendLayout()
        Me.contextMenuStrip1.SuspendLayout()
        Me.panel2.SuspendLayout()
        Me.toolStrip2.SuspendLayout()
        Me.tabControl1.SuspendLayout()
        Me.申报人信息.SuspendLayout()
        Me.flowLayoutPanel2.SuspendLayout()
        Me.物质信息.SuspendLayout()
        CType(Me.splitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitContainer1.Panel1.SuspendLayout()
        Me.splitContainer1.Panel2.SuspendLayout()
        Me.splitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'label8
        '
        label8.AutoSize = True
        label8.BackColor = System.Drawing.Color.Transparent
        label8.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        label8.ForeColor = System.Drawing.Color.Navy
        label8.Location = New System.Drawing.Point(33, 332)
        label8.Name = "label8"
        label8.Size = New System.Drawing.Size(70, 14)
        label8.TabIndex = 186
        label8.Text = "备注信息:"
        '
        'f首选传真号码Label
        '
        f首选传真号码Label.AutoSize = True
        f首选传真号码Label.BackColor = System.Drawing.Color.Transparent
        f首选传真号码Label.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        f首选传真号码Label.ForeColor = System.Drawing.Color.Navy
        f首选传真号码Label.Location = New System.Drawing.Point(19, 268)
        f首选传真号码Label.Name = "f首选传真号码Label"
        f首选传真号码Label.Size = New System.Drawing.Size(84, 14)
        f首选传真号码Label.TabIndex = 183
        f首选传真号码Label.Text = "* 办公传真:"
        '
        'f首选联系电话Label
        '
        f首选联系电话Label.AutoSize = True
        f首选联系电话Label.BackColor = System.Drawing.Color.Transparent
        f首选联系电话Label.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        f首选联系电话Label.ForeColor = System.Drawing.Color.Navy
        f首选联系电话Label.Location = New System.Drawing.Point(19, 238)
        f首选联系电话Label.Name = "f首选联系电话Label"
        f首选联系电话Label.Size = New System.Drawing.Size(84, 14)
        f首选联系电话Label.TabIndex = 179
        f首选联系电话Label.Text = "* 联系电话:"
        '
        'f电话区号Label
        '
        f电话区号Label.AutoSize = True
        f电话区号Label.BackColor = System.Drawing.Color.Transparent
        f电话区号Label.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        f电话区号Label.ForeColor = System.Drawing.Color.Navy
        f电话区号Label.Location = New System.Drawing.Point(19, 208)
        f电话区号Label.Name = "f电话区号Label"
        f电话区号Label.Size = New System.Drawing.Size(84, 14)
        f电话区号Label.TabIndex = 178
        f电话区号Label.Text = "* 电话区号:"
        '
        'f邮编Label
        '
        f邮编Label.AutoSize = True
        f邮编Label.BackColor = System.Drawing.Color.Transparent
        f邮编Label.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        f邮编Label.ForeColor = System.Drawing.Color.Navy
        f邮编Label.Location = New System.Drawing.Point(19, 178)
        f邮编Label.Name = "f邮编Label"
        f邮编Label.Size = New System.Drawing.Size(84, 14)
        f邮编Label.TabIndex = 176
        f邮编Label.Text = "* 邮政编码:"
        '
        'label9
        '
        label9.AutoSize = True
        label9.BackColor = System.Drawing.Color.Transparent
        label9.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        label9.ForeColor = System.Drawing.Color.Navy
        label9.Location = New System.Drawing.Point(19, 149)
        label9.Name = "label9"
        label9.Size = New System.Drawing.Size(84, 14)
        label9.TabIndex = 173
        label9.Text = "* 联系地址:"
        '
        'label10
        '
        label10.AutoSize = True
        label10.BackColor = System.Drawing.Color.Transparent
        label10.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        label10.ForeColor = System.Drawing.Color.Navy
        label10.Location = New System.Drawing.Point(19, 120)
        label10.Name = "label10"
        label10.Size = New System.Drawing.Size(84, 14)
        label10.TabIndex = 172
        label10.Text = "* 电子邮件:"
        '
        'f第一联系人Label
        '
        f第一联系人Label.AutoSize = True
        f第一联系人Label.BackColor = System.Drawing.Color.Transparent
        f第一联系人Label.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        f第一联系人Label.ForeColor = System.Drawing.Color.Navy
        f第一联系人Label.Location = New System.Drawing.Point(19, 90)
        f第一联系人Label.Name = "f第一联系人Label"
        f第一联系人Label.Size = New System.Drawing.Size(84, 14)
        f第一联系人Label.TabIndex = 167
        f第一联系人Label.Text = "* 联 系 人:"
        '
        'f单位名称Label
        '
        f单位名称Label.AutoSize = True
        f单位名称Label.BackColor = System.Drawing.Color.Transparent
        f单位名称Label.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        f单位名称Label.ForeColor = System.Drawing.Color.Navy
        f单位名称Label.Location = New System.Drawing.Point(19, 60)
        f单位名称Label.Name = "f单位名称Label"
        f单位名称Label.Size = New System.Drawing.Size(84, 14)
        f单位名称Label.TabIndex = 165
        f单位名称Label.Text = "* 委托单位:"
        '
        'label16
        '
        label16.AutoSize = True
        label16.BackColor = System.Drawing.Color.Transparent
        label16.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        label16.ForeColor = System.Drawing.Color.Navy
        label16.Location = New System.Drawing.Point(19, 298)
        label16.Name = "label16"
        label16.Size = New System.Drawing.Size(112, 14)
        label16.TabIndex = 198
        label16.Text = "* 结果通知方式:"
        '
        'toolStrip1
        '
        Me.toolStrip1.BackgroundImage = CType(resources.GetObject("toolStrip1.BackgroundImage"), System.Drawing.Image)
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripButton6, Me.toolStripSeparator10, Me.toolStripButton2, Me.toolStripSeparator3, Me.SaveButton4, Me.toolStripButton3, Me.toolStripSeparator12, Me.PrintView, Me.toolStripSeparator13, Me.zhengshidayinToolStripMenuItem, Me.toolStripSeparator19, Me.UPDataButton7, Me.toolStripSeparator5, Me.toolStripButton5, Me.toolStripButton1, Me.toolStripSeparator1, Me.CancelButton5, Me.toolStripSeparator14, Me.toolStripDropDownButton1, Me.toolStripSeparator2, Me.str提示, Me.toolStripLabel5})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.toolStrip1.Size = New System.Drawing.Size(1260, 25)
        Me.toolStrip1.TabIndex = 0
        Me.toolStrip1.Text = "toolStrip1"
        '
        'toolStripButton6
        '
        Me.toolStripButton6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.toolStripButton6.Image = CType(resources.GetObject("toolStripButton6.Image"), System.Drawing.Image)
        Me.toolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButton6.Name = "toolStripButton6"
        Me.toolStripButton6.Size = New System.Drawing.Size(73, 22)
        Me.toolStripButton6.Text = "打开文件"
        AddHandler Me.toolStripButton6.Click, AddressOf Me.toolStripButton6_Click
        '
        'toolStripSeparator10
        '
        Me.toolStripSeparator10.Name = "toolStripSeparator10"
        Me.toolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'toolStripButton2
        '
        Me.toolStripButton2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.toolStripButton2.Image = CType(resources.GetObject("toolStripButton2.Image"), System.Drawing.Image)
        Me.toolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButton2.Name = "toolStripButton2"
        Me.toolStripButton2.Size = New System.Drawing.Size(49, 22)
        Me.toolStripButton2.Text = "修改"
        AddHandler Me.toolStripButton2.Click, AddressOf Me.toolStripButton2_Click
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'SaveButton4
        '
        Me.SaveButton4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SaveButton4.Image = CType(resources.GetObject("SaveButton4.Image"), System.Drawing.Image)
        Me.SaveButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveButton4.Name = "SaveButton4"
        Me.SaveButton4.Size = New System.Drawing.Size(49, 22)
        Me.SaveButton4.Text = "保存"
        AddHandler Me.SaveButton4.Click, AddressOf Me.SaveButton4_Click
        '
        'toolStripButton3
        '
        Me.toolStripButton3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.toolStripButton3.Image = CType(resources.GetObject("toolStripButton3.Image"), System.Drawing.Image)
        Me.toolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButton3.Name = "toolStripButton3"
        Me.toolStripButton3.Size = New System.Drawing.Size(49, 22)
        Me.toolStripButton3.Text = "取消"
        AddHandler Me.toolStripButton3.Click, AddressOf Me.toolStripButton3_Click
        '
        'toolStripSeparator12
        '
        Me.toolStripSeparator12.Name = "toolStripSeparator12"
        Me.toolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'PrintView
        '
        Me.PrintView.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.PrintView.Image = CType(resources.GetObject("PrintView.Image"), System.Drawing.Image)
        Me.PrintView.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PrintView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintView.Name = "PrintView"
        Me.PrintView.Size = New System.Drawing.Size(73, 22)
        Me.PrintView.Text = "打印预览"
        AddHandler Me.PrintView.Click, AddressOf Me.打印预览ToolStripMenuItem_Click
        '
        'toolStripSeparator13
        '
        Me.toolStripSeparator13.Name = "toolStripSeparator13"
        Me.toolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'zhengshidayinToolStripMenuItem
        '
        Me.zhengshidayinToolStripMenuItem.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.zhengshidayinToolStripMenuItem.Image = CType(resources.GetObject("zhengshidayinToolStripMenuItem.Image"), System.Drawing.Image)
        Me.zhengshidayinToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.zhengshidayinToolStripMenuItem.Name = "zhengshidayinToolStripMenuItem"
        Me.zhengshidayinToolStripMenuItem.Size = New System.Drawing.Size(49, 22)
        Me.zhengshidayinToolStripMenuItem.Text = "打印"
        AddHandler Me.zhengshidayinToolStripMenuItem.Click, AddressOf Me.zhengshidayinToolStripMenuItem_Click
        '
        'toolStripSeparator19
        '
        Me.toolStripSeparator19.Name = "toolStripSeparator19"
        Me.toolStripSeparator19.Size = New System.Drawing.Size(6, 25)
        '
        'UPDataButton7
        '
        Me.UPDataButton7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UPDataButton7.Image = CType(resources.GetObject("UPDataButton7.Image"), System.Drawing.Image)
        Me.UPDataButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UPDataButton7.Name = "UPDataButton7"
        Me.UPDataButton7.Size = New System.Drawing.Size(49, 22)
        Me.UPDataButton7.Text = "提交"
        AddHandler Me.UPDataButton7.Click, AddressOf Me.UPDataButton7_Click
        '
        'toolStripSeparator5
        '
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        Me.toolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'toolStripButton5
        '
        Me.toolStripButton5.Image = CType(resources.GetObject("toolStripButton5.Image"), System.Drawing.Image)
        Me.toolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButton5.Name = "toolStripButton5"
        Me.toolStripButton5.Size = New System.Drawing.Size(124, 22)
        Me.toolStripButton5.Text = "上传报告书扫描件"
        AddHandler Me.toolStripButton5.Click, AddressOf Me.toolStripButton5_Click
        '
        'toolStripButton1
        '
        Me.toolStripButton1.Image = CType(resources.GetObject("toolStripButton1.Image"), System.Drawing.Image)
        Me.toolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButton1.Name = "toolStripButton1"
        Me.toolStripButton1.Size = New System.Drawing.Size(100, 22)
        Me.toolStripButton1.Text = "缴费账务核对"
        AddHandler Me.toolStripButton1.Click, AddressOf Me.toolStripButton1_Click_1
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'CancelButton5
        '
        Me.CancelButton5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CancelButton5.Image = CType(resources.GetObject("CancelButton5.Image"), System.Drawing.Image)
        Me.CancelButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CancelButton5.Name = "CancelButton5"
        Me.CancelButton5.Size = New System.Drawing.Size(49, 22)
        Me.CancelButton5.Text = "退出"
        AddHandler Me.CancelButton5.Click, AddressOf Me.CancelButton5_Click
        '
        'toolStripSeparator14
        '
        Me.toolStripSeparator14.Name = "toolStripSeparator14"
        Me.toolStripSeparator14.Size = New System.Drawing.Size(6, 25)
        '
        'toolStripDropDownButton1
        '
        Me.toolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.用户指南ToolStripMenuItem, Me.网页提交ToolStripMenuItem})
        Me.toolStripDropDownButton1.Image = CType(resources.GetObject("toolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.toolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripDropDownButton1.Name = "toolStripDropDownButton1"
        Me.toolStripDropDownButton1.Size = New System.Drawing.Size(61, 22)
        Me.toolStripDropDownButton1.Text = "帮助"
        '
        '用户指南ToolStripMenuItem
        '
        Me.用户指南ToolStripMenuItem.Image = CType(resources.GetObject("用户指南ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.用户指南ToolStripMenuItem.Name = "用户指南ToolStripMenuItem"
        Me.用户指南ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.用户指南ToolStripMenuItem.Text = "用户指南"
        AddHandler Me.用户指南ToolStripMenuItem.Click, AddressOf Me.用户指南ToolStripMenuItem_Click
        '
        '网页提交ToolStripMenuItem
        '
        Me.网页提交ToolStripMenuItem.Image = CType(resources.GetObject("网页提交ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.网页提交ToolStripMenuItem.Name = "网页提交ToolStripMenuItem"
        Me.网页提交ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.网页提交ToolStripMenuItem.Text = "网页提交"
        Me.网页提交ToolStripMenuItem.Visible = False
        AddHandler Me.网页提交ToolStripMenuItem.Click, AddressOf Me.网页提交ToolStripMenuItem_Click
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'str提示
        '
        Me.str提示.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.str提示.Name = "str提示"
        Me.str提示.Size = New System.Drawing.Size(0, 22)
        '
        'toolStripLabel5
        '
        Me.toolStripLabel5.Name = "toolStripLabel5"
        Me.toolStripLabel5.Size = New System.Drawing.Size(31, 22)
        Me.toolStripLabel5.Text = "VER"
        '
        'statusStrip1
        '
        Me.statusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tl2, Me.toolStripSeparator11, Me.toolStripStatusLabel1})
        Me.statusStrip1.Location = New System.Drawing.Point(0, 693)
        Me.statusStrip1.Name = "statusStrip1"
        Me.statusStrip1.Size = New System.Drawing.Size(1260, 23)
        Me.statusStrip1.TabIndex = 1
        Me.statusStrip1.Text = "statusStrip1"
        '
        'tl2
        '
        Me.tl2.BackColor = System.Drawing.Color.Transparent
        Me.tl2.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.tl2.ForeColor = System.Drawing.Color.Orange
        Me.tl2.Name = "tl2"
        Me.tl2.Size = New System.Drawing.Size(112, 18)
        Me.tl2.Text = "网络状态： ●  "
        '
        'toolStripSeparator11
        '
        Me.toolStripSeparator11.Name = "toolStripSeparator11"
        Me.toolStripSeparator11.Size = New System.Drawing.Size(6, 23)
        '
        'toolStripStatusLabel1
        '
        Me.toolStripStatusLabel1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.toolStripStatusLabel1.Name = "toolStripStatusLabel1"
        Me.toolStripStatusLabel1.Size = New System.Drawing.Size(0, 18)
        '
        'groupBox2
        '
        Me.groupBox2.BackColor = System.Drawing.Color.White
        Me.groupBox2.Controls.Add(Me.splitContainer2)
        Me.groupBox2.Controls.Add(Me.panel1)
        Me.groupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.groupBox2.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.groupBox2.Location = New System.Drawing.Point(3, 3)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(822, 629)
        Me.groupBox2.TabIndex = 5
        Me.groupBox2.TabStop = False
        '
        'splitContainer2
        '
        Me.splitContainer2.BackColor = System.Drawing.SystemColors.Info
        Me.splitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainer2.IsSplitterFixed = True
        Me.splitContainer2.Location = New System.Drawing.Point(3, 317)
        Me.splitContainer2.Name = "splitContainer2"
        '
        'splitContainer2.Panel1
        '
        Me.splitContainer2.Panel1.Controls.Add(Me.f结构式PictureBox)
        Me.splitContainer2.Panel1.Controls.Add(Me.toolStrip4)
        '
        'splitContainer2.Panel2
        '
        Me.splitContainer2.Panel2.Controls.Add(Me.infotextBox2)
        Me.splitContainer2.Panel2.Controls.Add(Me.toolStrip5)
        Me.splitContainer2.Size = New System.Drawing.Size(816, 309)
        Me.splitContainer2.SplitterDistance = 451
        Me.splitContainer2.SplitterWidth = 1
        Me.splitContainer2.TabIndex = 7
        '
        'f结构式PictureBox
        '
        Me.f结构式PictureBox.BackColor = System.Drawing.Color.White
        Me.f结构式PictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.f结构式PictureBox.Location = New System.Drawing.Point(0, 25)
        Me.f结构式PictureBox.Name = "f结构式PictureBox"
        Me.f结构式PictureBox.Size = New System.Drawing.Size(447, 280)
        Me.f结构式PictureBox.TabIndex = 11
        Me.f结构式PictureBox.TabStop = False
        AddHandler Me.f结构式PictureBox.DoubleClick, AddressOf Me.f结构式PictureBox_DoubleClick
        '
        'toolStrip4
        '
        Me.toolStrip4.BackColor = System.Drawing.SystemColors.Control
        Me.toolStrip4.CanOverflow = False
        Me.toolStrip4.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.toolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripLabel1, Me.FileNemeLabel, Me.无图button, Me.toolStripSeparator9, Me.粘贴Button5, Me.toolStripSeparator17, Me.选择图片Button4, Me.toolStripSeparator8})
        Me.toolStrip4.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip4.Name = "toolStrip4"
        Me.toolStrip4.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.toolStrip4.Size = New System.Drawing.Size(447, 25)
        Me.toolStrip4.TabIndex = 9
        Me.toolStrip4.Text = "toolStrip4"
        '
        'toolStripLabel1
        '
        Me.toolStripLabel1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.toolStripLabel1.ForeColor = System.Drawing.Color.Navy
        Me.toolStripLabel1.Name = "toolStripLabel1"
        Me.toolStripLabel1.Size = New System.Drawing.Size(77, 22)
        Me.toolStripLabel1.Text = " 结构式图:"
        '
        'FileNemeLabel
        '
        Me.FileNemeLabel.AutoSize = False
        Me.FileNemeLabel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FileNemeLabel.Name = "FileNemeLabel"
        Me.FileNemeLabel.Size = New System.Drawing.Size(41, 22)
        Me.FileNemeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '无图button
        '
        Me.无图button.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.无图button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.无图button.Image = CType(resources.GetObject("无图button.Image"), System.Drawing.Image)
        Me.无图button.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.无图button.Name = "无图button"
        Me.无图button.Size = New System.Drawing.Size(23, 22)
        Me.无图button.Text = "清除图片"
        AddHandler Me.无图button.Click, AddressOf Me.无图button_Click
        '
        'toolStripSeparator9
        '
        Me.toolStripSeparator9.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.toolStripSeparator9.Name = "toolStripSeparator9"
        Me.toolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        '粘贴Button5
        '
        Me.粘贴Button5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.粘贴Button5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.粘贴Button5.Image = CType(resources.GetObject("粘贴Button5.Image"), System.Drawing.Image)
        Me.粘贴Button5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.粘贴Button5.Name = "粘贴Button5"
        Me.粘贴Button5.Size = New System.Drawing.Size(23, 22)
        Me.粘贴Button5.Text = "直接粘贴"
        Me.粘贴Button5.ToolTipText = "直接粘贴图片"
        AddHandler Me.粘贴Button5.Click, AddressOf Me.粘贴Button5_Click
        '
        'toolStripSeparator17
        '
        Me.toolStripSeparator17.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.toolStripSeparator17.Name = "toolStripSeparator17"
        Me.toolStripSeparator17.Size = New System.Drawing.Size(6, 25)
        '
        '选择图片Button4
        '
        Me.选择图片Button4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.选择图片Button4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.选择图片Button4.Image = CType(resources.GetObject("选择图片Button4.Image"), System.Drawing.Image)
        Me.选择图片Button4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.选择图片Button4.Name = "选择图片Button4"
        Me.选择图片Button4.Size = New System.Drawing.Size(109, 22)
        Me.选择图片Button4.Text = "打开结构式图片"
        AddHandler Me.选择图片Button4.Click, AddressOf Me.选择图片Button4_Click
        '
        'toolStripSeparator8
        '
        Me.toolStripSeparator8.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.toolStripSeparator8.Name = "toolStripSeparator8"
        Me.toolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'infotextBox2
        '
        Me.infotextBox2.BackColor = System.Drawing.SystemColors.Info
        Me.infotextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.infotextBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.infotextBox2.Location = New System.Drawing.Point(0, 25)
        Me.infotextBox2.MaxLength = 4000
        Me.infotextBox2.Multiline = True
        Me.infotextBox2.Name = "infotextBox2"
        Me.infotextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.infotextBox2.Size = New System.Drawing.Size(360, 280)
        Me.infotextBox2.TabIndex = 11
        '
        'toolStrip5
        '
        Me.toolStrip5.BackColor = System.Drawing.SystemColors.Control
        Me.toolStrip5.CanOverflow = False
        Me.toolStrip5.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.toolStrip5.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripLabel3, Me.toolStripLabel4})
        Me.toolStrip5.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip5.Name = "toolStrip5"
        Me.toolStrip5.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.toolStrip5.Size = New System.Drawing.Size(360, 25)
        Me.toolStrip5.TabIndex = 10
        Me.toolStrip5.Text = "toolStrip5"
        '
        'toolStripLabel3
        '
        Me.toolStripLabel3.ForeColor = System.Drawing.Color.Navy
        Me.toolStripLabel3.Name = "toolStripLabel3"
        Me.toolStripLabel3.Size = New System.Drawing.Size(77, 22)
        Me.toolStripLabel3.Text = " 备注说明:"
        '
        'toolStripLabel4
        '
        Me.toolStripLabel4.Font = New System.Drawing.Font("宋体", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.toolStripLabel4.Name = "toolStripLabel4"
        Me.toolStripLabel4.Size = New System.Drawing.Size(202, 22)
        Me.toolStripLabel4.Text = "填写关于此物质的相关描述信息。"
        '
        'panel1
        '
        Me.panel1.BackColor = System.Drawing.Color.White
        Me.panel1.Controls.Add(Me.label22)
        Me.panel1.Controls.Add(Me.button1)
        Me.panel1.Controls.Add(Me.f化学分子式RTFRichTextBox)
        Me.panel1.Controls.Add(Me.f英文化学名RTFRichTextBox)
        Me.panel1.Controls.Add(Me.f中文化学名RTFRichTextBox)
        Me.panel1.Controls.Add(Me.label19)
        Me.panel1.Controls.Add(Me.button4)
        Me.panel1.Controls.Add(Me.button3)
        Me.panel1.Controls.Add(Me.button2)
        Me.panel1.Controls.Add(Me.label4)
        Me.panel1.Controls.Add(Me.label3)
        Me.panel1.Controls.Add(Me.label2)
        Me.panel1.Controls.Add(Me.CAStextBox2)
        Me.panel1.Controls.Add(Me.label1)
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.panel1.Location = New System.Drawing.Point(3, 19)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(816, 298)
        Me.panel1.TabIndex = 6
        '
        'label22
        '
        Me.label22.AutoSize = True
        Me.label22.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label22.ForeColor = System.Drawing.Color.RoyalBlue
        Me.label22.Location = New System.Drawing.Point(418, 13)
        Me.label22.Name = "label22"
        Me.label22.Size = New System.Drawing.Size(185, 12)
        Me.label22.TabIndex = 26
        Me.label22.Text = "如信息未知请点击““未知””按钮。"
        '
        'button1
        '
        Me.button1.BackColor = System.Drawing.Color.Linen
        Me.button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.button1.Location = New System.Drawing.Point(355, 7)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(57, 23)
        Me.button1.TabIndex = 25
        Me.button1.Text = "(未知)"
        Me.button1.UseVisualStyleBackColor = False
        AddHandler Me.button1.Click, AddressOf Me.button1_Click
        '
        'f化学分子式RTFRichTextBox
        '
        Me.f化学分子式RTFRichTextBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.f化学分子式RTFRichTextBox.Location = New System.Drawing.Point(103, 211)
        Me.f化学分子式RTFRichTextBox.Name = "f化学分子式RTFRichTextBox"
        Me.f化学分子式RTFRichTextBox.Size = New System.Drawing.Size(500, 89)
        Me.f化学分子式RTFRichTextBox.TabIndex = 24
        AddHandler Me.f化学分子式RTFRichTextBox.TextChanged, AddressOf Me.f化学分子式RTFRichTextBox_TextChanged
        AddHandler Me.f化学分子式RTFRichTextBox.KeyDown, AddressOf Me.f化学分子式RTFRichTextBox_KeyDown
        '
        'f英文化学名RTFRichTextBox
        '
        Me.f英文化学名RTFRichTextBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.f英文化学名RTFRichTextBox.Location = New System.Drawing.Point(103, 125)
        Me.f英文化学名RTFRichTextBox.Name = "f英文化学名RTFRichTextBox"
        Me.f英文化学名RTFRichTextBox.Size = New System.Drawing.Size(500, 89)
        Me.f英文化学名RTFRichTextBox.TabIndex = 23
        AddHandler Me.f英文化学名RTFRichTextBox.TextChanged, AddressOf Me.f英文化学名RTFRichTextBox_TextChanged
        AddHandler Me.f英文化学名RTFRichTextBox.KeyDown, AddressOf Me.f英文化学名RTFRichTextBox_KeyDown
        '
        'f中文化学名RTFRichTextBox
        '
        Me.f中文化学名RTFRichTextBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.f中文化学名RTFRichTextBox.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.f中文化学名RTFRichTextBox.Location = New System.Drawing.Point(103, 38)
        Me.f中文化学名RTFRichTextBox.Name = "f中文化学名RTFRichTextBox"
        Me.f中文化学名RTFRichTextBox.Size = New System.Drawing.Size(500, 89)
        Me.f中文化学名RTFRichTextBox.TabIndex = 22
        AddHandler Me.f中文化学名RTFRichTextBox.TextChanged, AddressOf Me.f中文化学名RTFRichTextBox_TextChanged
        AddHandler Me.f中文化学名RTFRichTextBox.KeyDown, AddressOf Me.f中文化学名RTFRichTextBox_KeyDown
        '
        'label19
        '
        Me.label19.AutoSize = True
        Me.label19.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label19.ForeColor = System.Drawing.Color.Red
        Me.label19.Location = New System.Drawing.Point(11, 273)
        Me.label19.Name = "label19"
        Me.label19.Size = New System.Drawing.Size(89, 36)
        Me.label19.TabIndex = 21
        Me.label19.Text = "  （输入分子式" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "后请点击““自动" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "下标””按钮）"
        '
        'button4
        '
        Me.button4.BackColor = System.Drawing.Color.Linen
        Me.button4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.button4.Location = New System.Drawing.Point(29, 239)
        Me.button4.Name = "button4"
        Me.button4.Size = New System.Drawing.Size(57, 23)
        Me.button4.TabIndex = 17
        Me.button4.Text = "(未知)"
        Me.button4.UseVisualStyleBackColor = False
        AddHandler Me.button4.Click, AddressOf Me.button4_Click
        '
        'button3
        '
        Me.button3.BackColor = System.Drawing.Color.Linen
        Me.button3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.button3.Location = New System.Drawing.Point(29, 155)
        Me.button3.Name = "button3"
        Me.button3.Size = New System.Drawing.Size(57, 23)
        Me.button3.TabIndex = 16
        Me.button3.Text = "(未知)"
        Me.button3.UseVisualStyleBackColor = False
        AddHandler Me.button3.Click, AddressOf Me.button3_Click
        '
        'button2
        '
        Me.button2.BackColor = System.Drawing.Color.Linen
        Me.button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.button2.Location = New System.Drawing.Point(29, 67)
        Me.button2.Name = "button2"
        Me.button2.Size = New System.Drawing.Size(57, 23)
        Me.button2.TabIndex = 15
        Me.button2.Text = "(未知)"
        Me.button2.UseVisualStyleBackColor = False
        AddHandler Me.button2.Click, AddressOf Me.button2_Click
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.ForeColor = System.Drawing.Color.Navy
        Me.label4.Location = New System.Drawing.Point(13, 211)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(84, 14)
        Me.label4.TabIndex = 9
        Me.label4.Text = "* 分 子 式:"
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.ForeColor = System.Drawing.Color.Navy
        Me.label3.Location = New System.Drawing.Point(13, 125)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(84, 14)
        Me.label3.TabIndex = 8
        Me.label3.Text = "* 英文名称:"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.ForeColor = System.Drawing.Color.Navy
        Me.label2.Location = New System.Drawing.Point(13, 38)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(84, 14)
        Me.label2.TabIndex = 7
        Me.label2.Text = "* 中文名称:"
        '
        'CAStextBox2
        '
        Me.CAStextBox2.BackColor = System.Drawing.Color.White
        Me.CAStextBox2.Location = New System.Drawing.Point(103, 8)
        Me.CAStextBox2.MaxLength = 127
        Me.CAStextBox2.Name = "CAStextBox2"
        Me.CAStextBox2.Size = New System.Drawing.Size(246, 23)
        Me.CAStextBox2.TabIndex = 6
        AddHandler Me.CAStextBox2.TextChanged, AddressOf Me.CAStextBox2_TextChanged
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.ForeColor = System.Drawing.Color.Navy
        Me.label1.Location = New System.Drawing.Point(13, 11)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(84, 14)
        Me.label1.TabIndex = 5
        Me.label1.Text = "* ＣＡＳ号:"
        '
        'contextMenuStrip1
        '
        Me.contextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.粘贴ToolStripMenuItem})
        Me.contextMenuStrip1.Name = "contextMenuStrip1"
        Me.contextMenuStrip1.Size = New System.Drawing.Size(101, 26)
        '
        '粘贴ToolStripMenuItem
        '
        Me.粘贴ToolStripMenuItem.Name = "粘贴ToolStripMenuItem"
        Me.粘贴ToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.粘贴ToolStripMenuItem.Text = "粘贴"
        AddHandler Me.粘贴ToolStripMenuItem.Click, AddressOf Me.粘贴ToolStripMenuItem_Click
        '
        'panel2
        '
        Me.panel2.BackColor = System.Drawing.SystemColors.Info
        Me.panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panel2.Controls.Add(Me.label21)
        Me.panel2.Controls.Add(Me.label15)
        Me.panel2.Controls.Add(Me.button5)
        Me.panel2.Controls.Add(Me.textBox1)
        Me.panel2.Controls.Add(Me.label14)
        Me.panel2.Controls.Add(Me.toolStrip2)
        Me.panel2.Location = New System.Drawing.Point(14, 152)
        Me.panel2.Name = "panel2"
        Me.panel2.Size = New System.Drawing.Size(341, 128)
        Me.panel2.TabIndex = 4
        Me.panel2.Visible = False
        '
        'label21
        '
        Me.label21.AutoSize = True
        Me.label21.ForeColor = System.Drawing.Color.Crimson
        Me.label21.Location = New System.Drawing.Point(74, 80)
        Me.label21.Name = "label21"
        Me.label21.Size = New System.Drawing.Size(95, 12)
        Me.label21.TabIndex = 6
        Me.label21.Text = "*字母区分大小写"
        '
        'label15
        '
        Me.label15.AutoSize = True
        Me.label15.Font = New System.Drawing.Font("Times New Roman", 15.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label15.Location = New System.Drawing.Point(182, 40)
        Me.label15.Name = "label15"
        Me.label15.Size = New System.Drawing.Size(97, 22)
        Me.label15.TabIndex = 5
        Me.label15.TabStop = True
        Me.label15.Text = "linkLabel1"
        AddHandler Me.label15.LinkClicked, AddressOf Me.label15_LinkClicked
        '
        'button5
        '
        Me.button5.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.button5.Location = New System.Drawing.Point(231, 92)
        Me.button5.Name = "button5"
        Me.button5.Size = New System.Drawing.Size(75, 23)
        Me.button5.TabIndex = 3
        Me.button5.Text = "确定"
        Me.button5.UseVisualStyleBackColor = True
        AddHandler Me.button5.Click, AddressOf Me.button5_Click
        '
        'textBox1
        '
        Me.textBox1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.textBox1.Location = New System.Drawing.Point(76, 38)
        Me.textBox1.Name = "textBox1"
        Me.textBox1.Size = New System.Drawing.Size(100, 23)
        Me.textBox1.TabIndex = 2
        AddHandler Me.textBox1.KeyDown, AddressOf Me.textBox1_KeyDown
        '
        'label14
        '
        Me.label14.AutoSize = True
        Me.label14.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label14.Location = New System.Drawing.Point(19, 41)
        Me.label14.Name = "label14"
        Me.label14.Size = New System.Drawing.Size(63, 14)
        Me.label14.TabIndex = 1
        Me.label14.Text = "验证码："
        '
        'toolStrip2
        '
        Me.toolStrip2.BackgroundImage = CType(resources.GetObject("toolStrip2.BackgroundImage"), System.Drawing.Image)
        Me.toolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripLabel2, Me.toolStripButton7})
        Me.toolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip2.Name = "toolStrip2"
        Me.toolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.toolStrip2.Size = New System.Drawing.Size(339, 25)
        Me.toolStrip2.TabIndex = 0
        Me.toolStrip2.Text = "toolStrip2"
        '
        'toolStripLabel2
        '
        Me.toolStripLabel2.BackColor = System.Drawing.Color.Transparent
        Me.toolStripLabel2.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.toolStripLabel2.Name = "toolStripLabel2"
        Me.toolStripLabel2.Size = New System.Drawing.Size(189, 22)
        Me.toolStripLabel2.Text = "在提交数据前请输入验证码："
        '
        'toolStripButton7
        '
        Me.toolStripButton7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.toolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolStripButton7.Image = CType(resources.GetObject("toolStripButton7.Image"), System.Drawing.Image)
        Me.toolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButton7.Name = "toolStripButton7"
        Me.toolStripButton7.Size = New System.Drawing.Size(23, 22)
        Me.toolStripButton7.Text = "toolStripButton7"
        AddHandler Me.toolStripButton7.Click, AddressOf Me.toolStripButton7_Click
        '
        'imageList1
        '
        Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList1.TransparentColor = System.Drawing.Color.White
        Me.imageList1.Images.SetKeyName(0, "arrow-l.gif")
        Me.imageList1.Images.SetKeyName(1, "arrow-r.gif")
        '
        'printDialog1
        '
        Me.printDialog1.Document = Me.printDocument1
        '
        'printDocument1
        '
        AddHandler Me.printDocument1.BeginPrint, AddressOf Me.printDocument1_BeginPrint
        AddHandler Me.printDocument1.PrintPage, AddressOf Me.printDocument1_PrintPage
        '
        'printPreviewDialog1
        '
        Me.printPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.printPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.printPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.printPreviewDialog1.Enabled = True
        Me.printPreviewDialog1.Icon = CType(resources.GetObject("printPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.printPreviewDialog1.Name = "printPreviewDialog1"
        Me.printPreviewDialog1.Visible = False
        '
        'openFileDialog2
        '
        Me.openFileDialog2.Filter = "所有文本文件(*.txt)|*.txt|所有文件(*.*)|*.*"
        '
        'pageSetupDialog1
        '
        Me.pageSetupDialog1.Document = Me.printDocument1
        Me.pageSetupDialog1.ShowNetwork = False
        '
        'tabControl1
        '
        Me.tabControl1.Controls.Add(Me.申报人信息)
        Me.tabControl1.Controls.Add(Me.物质信息)
        Me.tabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControl1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.tabControl1.HotTrack = True
        Me.tabControl1.ItemSize = New System.Drawing.Size(150, 25)
        Me.tabControl1.Location = New System.Drawing.Point(0, 0)
        Me.tabControl1.Multiline = True
        Me.tabControl1.Name = "tabControl1"
        Me.tabControl1.SelectedIndex = 0
        Me.tabControl1.Size = New System.Drawing.Size(836, 668)
        Me.tabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabControl1.TabIndex = 3
        '
        '申报人信息
        '
        Me.申报人信息.BackColor = System.Drawing.Color.White
        Me.申报人信息.Controls.Add(Me.radioButton3)
        Me.申报人信息.Controls.Add(Me.label20)
        Me.申报人信息.Controls.Add(Me.label18)
        Me.申报人信息.Controls.Add(Me.label17)
        Me.申报人信息.Controls.Add(Me.radioButton2)
        Me.申报人信息.Controls.Add(Me.radioButton1)
        Me.申报人信息.Controls.Add(label16)
        Me.申报人信息.Controls.Add(Me.label13)
        Me.申报人信息.Controls.Add(Me.label12)
        Me.申报人信息.Controls.Add(Me.label7)
        Me.申报人信息.Controls.Add(Me.label6)
        Me.申报人信息.Controls.Add(Me.label11)
        Me.申报人信息.Controls.Add(Me.label5)
        Me.申报人信息.Controls.Add(Me.f备注textBox1)
        Me.申报人信息.Controls.Add(label8)
        Me.申报人信息.Controls.Add(f首选传真号码Label)
        Me.申报人信息.Controls.Add(Me.f首选传真号码TextBox)
        Me.申报人信息.Controls.Add(f首选联系电话Label)
        Me.申报人信息.Controls.Add(Me.f首选联系电话TextBox)
        Me.申报人信息.Controls.Add(f电话区号Label)
        Me.申报人信息.Controls.Add(Me.f电话区号TextBox)
        Me.申报人信息.Controls.Add(f邮编Label)
        Me.申报人信息.Controls.Add(Me.f邮编TextBox)
        Me.申报人信息.Controls.Add(Me.flowLayoutPanel2)
        Me.申报人信息.Controls.Add(label9)
        Me.申报人信息.Controls.Add(label10)
        Me.申报人信息.Controls.Add(Me.f首选EmailTextBox)
        Me.申报人信息.Controls.Add(f第一联系人Label)
        Me.申报人信息.Controls.Add(Me.f第一联系人TextBox)
        Me.申报人信息.Controls.Add(f单位名称Label)
        Me.申报人信息.Controls.Add(Me.f单位名称TextBox)
        Me.申报人信息.Location = New System.Drawing.Point(4, 29)
        Me.申报人信息.Name = "申报人信息"
        Me.申报人信息.Padding = New System.Windows.Forms.Padding(3)
        Me.申报人信息.Size = New System.Drawing.Size(828, 635)
        Me.申报人信息.TabIndex = 0
        Me.申报人信息.Text = "委托人信息"
        AddHandler Me.申报人信息.Click, AddressOf Me.申报人信息_Click
        '
        'radioButton3
        '
        Me.radioButton3.AutoSize = True
        Me.radioButton3.Checked = True
        Me.radioButton3.Enabled = False
        Me.radioButton3.Location = New System.Drawing.Point(138, 296)
        Me.radioButton3.Name = "radioButton3"
        Me.radioButton3.Size = New System.Drawing.Size(81, 18)
        Me.radioButton3.TabIndex = 204
        Me.radioButton3.TabStop = True
        Me.radioButton3.Text = "邮件回执"
        Me.radioButton3.UseVisualStyleBackColor = True
        '
        'label20
        '
        Me.label20.AutoSize = True
        Me.label20.ForeColor = System.Drawing.Color.Red
        Me.label20.Location = New System.Drawing.Point(19, 4)
        Me.label20.Name = "label20"
        Me.label20.Size = New System.Drawing.Size(336, 14)
        Me.label20.TabIndex = 203
        Me.label20.Text = "提示：数据项名称前有星号““*””的，该项为必填项。"
        '
        'label18
        '
        Me.label18.AutoSize = True
        Me.label18.BackColor = System.Drawing.Color.Transparent
        Me.label18.Font = New System.Drawing.Font("宋体", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.label18.Location = New System.Drawing.Point(109, 333)
        Me.label18.Name = "label18"
        Me.label18.Size = New System.Drawing.Size(241, 13)
        Me.label18.TabIndex = 202
        Me.label18.Text = "填写企业的相关描述及委托要求等信息。"
        '
        'label17
        '
        Me.label17.AutoSize = True
        Me.label17.BackColor = System.Drawing.Color.Transparent
        Me.label17.Font = New System.Drawing.Font("宋体", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.label17.Location = New System.Drawing.Point(515, 298)
        Me.label17.Name = "label17"
        Me.label17.Size = New System.Drawing.Size(202, 13)
        Me.label17.TabIndex = 201
        Me.label17.Text = "申请人接收查新结果回执的方式。"
        '
        'radioButton2
        '
        Me.radioButton2.AutoSize = True
        Me.radioButton2.BackColor = System.Drawing.Color.Transparent
        Me.radioButton2.Location = New System.Drawing.Point(341, 298)
        Me.radioButton2.Name = "radioButton2"
        Me.radioButton2.Size = New System.Drawing.Size(53, 18)
        Me.radioButton2.TabIndex = 200
        Me.radioButton2.TabStop = True
        Me.radioButton2.Text = "自取"
        Me.radioButton2.UseVisualStyleBackColor = False
        Me.radioButton2.Visible = False
        AddHandler Me.radioButton2.CheckedChanged, AddressOf Me.radioButton2_CheckedChanged
        '
        'radioButton1
        '
        Me.radioButton1.AutoSize = True
        Me.radioButton1.BackColor = System.Drawing.Color.Transparent
        Me.radioButton1.Location = New System.Drawing.Point(258, 298)
        Me.radioButton1.Name = "radioButton1"
        Me.radioButton1.Size = New System.Drawing.Size(67, 18)
        Me.radioButton1.TabIndex = 199
        Me.radioButton1.TabStop = True
        Me.radioButton1.Text = "挂号信"
        Me.radioButton1.UseVisualStyleBackColor = False
        Me.radioButton1.Visible = False
        AddHandler Me.radioButton1.CheckedChanged, AddressOf Me.radioButton1_CheckedChanged
        '
        'label13
        '
        Me.label13.AutoSize = True
        Me.label13.BackColor = System.Drawing.Color.Transparent
        Me.label13.Font = New System.Drawing.Font("宋体", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.label13.Location = New System.Drawing.Point(515, 60)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(489, 13)
        Me.label13.TabIndex = 197
        Me.label13.Text = "中文单位名称中如含有括号，请使用全角括号““（）””，英文使用半角括号““()””。"
        '
        'label12
        '
        Me.label12.AutoSize = True
        Me.label12.BackColor = System.Drawing.Color.Transparent
        Me.label12.Font = New System.Drawing.Font("宋体", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.label12.Location = New System.Drawing.Point(515, 268)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(261, 13)
        Me.label12.TabIndex = 196
        Me.label12.Text = "如有多个传真号码，请用分号““;””号隔开。"
        '
        'label7
        '
        Me.label7.AutoSize = True
        Me.label7.BackColor = System.Drawing.Color.Transparent
        Me.label7.Font = New System.Drawing.Font("宋体", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.label7.Location = New System.Drawing.Point(515, 238)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(378, 13)
        Me.label7.TabIndex = 195
        Me.label7.Text = "如有多个联系电话或附有移动电话号码，请用分号““;””号隔开。"
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.BackColor = System.Drawing.Color.Transparent
        Me.label6.Font = New System.Drawing.Font("宋体", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.label6.Location = New System.Drawing.Point(515, 120)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(296, 13)
        Me.label6.TabIndex = 194
        Me.label6.Text = "请填写一个真实有效的电子邮件（E-Mail）地址。"
        '
        'label11
        '
        Me.label11.BackColor = System.Drawing.Color.White
        Me.label11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.label11.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label11.ForeColor = System.Drawing.Color.Navy
        Me.label11.Location = New System.Drawing.Point(493, 26)
        Me.label11.Name = "label11"
        Me.label11.ReadOnly = True
        Me.label11.Size = New System.Drawing.Size(309, 16)
        Me.label11.TabIndex = 193
        Me.label11.Text = "SN:"
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.BackColor = System.Drawing.Color.Transparent
        Me.label5.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label5.ForeColor = System.Drawing.Color.Navy
        Me.label5.Location = New System.Drawing.Point(33, 29)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(70, 14)
        Me.label5.TabIndex = 188
        Me.label5.Text = "创建日期:"
        '
        'f备注textBox1
        '
        Me.f备注textBox1.BackColor = System.Drawing.Color.White
        Me.f备注textBox1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.f备注textBox1.Location = New System.Drawing.Point(109, 352)
        Me.f备注textBox1.Multiline = True
        Me.f备注textBox1.Name = "f备注textBox1"
        Me.f备注textBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.f备注textBox1.Size = New System.Drawing.Size(406, 243)
        Me.f备注textBox1.TabIndex = 187
        AddHandler Me.f备注textBox1.TextChanged, AddressOf Me.f备注textBox1_TextChanged
        '
        'f首选传真号码TextBox
        '
        Me.f首选传真号码TextBox.BackColor = System.Drawing.Color.White
        Me.f首选传真号码TextBox.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.f首选传真号码TextBox.Location = New System.Drawing.Point(109, 264)
        Me.f首选传真号码TextBox.MaxLength = 50
        Me.f首选传真号码TextBox.Name = "f首选传真号码TextBox"
        Me.f首选传真号码TextBox.Size = New System.Drawing.Size(400, 23)
        Me.f首选传真号码TextBox.TabIndex = 184
        AddHandler Me.f首选传真号码TextBox.TextChanged, AddressOf Me.f首选传真号码TextBox_TextChanged
        '
        'f首选联系电话TextBox
        '
        Me.f首选联系电话TextBox.BackColor = System.Drawing.Color.White
        Me.f首选联系电话TextBox.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.f首选联系电话TextBox.Location = New System.Drawing.Point(109, 234)
        Me.f首选联系电话TextBox.MaxLength = 50
        Me.f首选联系电话TextBox.Name = "f首选联系电话TextBox"
        Me.f首选联系电话TextBox.Size = New System.Drawing.Size(400, 23)
        Me.f首选联系电话TextBox.TabIndex = 181
        AddHandler Me.f首选联系电话TextBox.TextChanged, AddressOf Me.f首选联系电话TextBox_TextChanged
        '
        'f电话区号TextBox
        '
        Me.f电话区号TextBox.BackColor = System.Drawing.Color.White
        Me.f电话区号TextBox.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.f电话区号TextBox.Location = New System.Drawing.Point(109, 204)
        Me.f电话区号TextBox.MaxLength = 10
        Me.f电话区号TextBox.Name = "f电话区号TextBox"
        Me.f电话区号TextBox.Size = New System.Drawing.Size(63, 23)
        Me.f电话区号TextBox.TabIndex = 180
        AddHandler Me.f电话区号TextBox.TextChanged, AddressOf Me.f电话区号TextBox_TextChanged
        '
        'f邮编TextBox
        '
        Me.f邮编TextBox.BackColor = System.Drawing.Color.White
        Me.f邮编TextBox.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.f邮编TextBox.Location = New System.Drawing.Point(109, 174)
        Me.f邮编TextBox.MaxLength = 10
        Me.f邮编TextBox.Name = "f邮编TextBox"
        Me.f邮编TextBox.Size = New System.Drawing.Size(124, 23)
        Me.f邮编TextBox.TabIndex = 177
        AddHandler Me.f邮编TextBox.TextChanged, AddressOf Me.f邮编TextBox_TextChanged
        '
        'flowLayoutPanel2
        '
        Me.flowLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.flowLayoutPanel2.Controls.Add(Me.f国家ComboBox)
        Me.flowLayoutPanel2.Controls.Add(Me.f省ComboBox)
        Me.flowLayoutPanel2.Controls.Add(Me.f市ComboBox)
        Me.flowLayoutPanel2.Controls.Add(Me.f地区ComboBox)
        Me.flowLayoutPanel2.Controls.Add(Me.f地址TextBox)
        Me.flowLayoutPanel2.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.flowLayoutPanel2.Location = New System.Drawing.Point(106, 142)
        Me.flowLayoutPanel2.Name = "flowLayoutPanel2"
        Me.flowLayoutPanel2.Size = New System.Drawing.Size(478, 28)
        Me.flowLayoutPanel2.TabIndex = 174
        '
        'f国家ComboBox
        '
        Me.f国家ComboBox.BackColor = System.Drawing.Color.Ivory
        Me.f国家ComboBox.DropDownHeight = 250
        Me.f国家ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.f国家ComboBox.DropDownWidth = 200
        Me.f国家ComboBox.Font = New System.Drawing.Font("宋体", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.f国家ComboBox.FormattingEnabled = True
        Me.f国家ComboBox.IntegralHeight = False
        Me.f国家ComboBox.ItemHeight = 15
        Me.f国家ComboBox.Items.AddRange(New Object() {"中国", "阿富汗", "巴林", "孟加拉国", "不丹", "文莱", "缅甸", "柬埔寨", "塞浦路斯", "朝鲜", "印度", "印度尼西亚", "伊朗", "伊拉克", "以色列", "日本", "约旦", "科威特", "老挝", "黎巴嫩", "马来西亚", "马尔代夫", "蒙古", "尼泊尔", "阿曼", "巴基斯坦", "巴勒斯坦", "菲律宾", "卡塔尔", "沙特阿拉伯", "新加坡", "韩国", "斯里兰卡", "叙利亚", "泰国", "土耳其", "阿联酋", "也门共和国", "越南", "东帝汶", "哈萨克斯坦", "吉尔吉斯斯坦", "塔吉克斯坦", "土库曼斯坦", "乌兹别克斯坦", "亚洲其他国家(地区)", "阿尔及利亚", "安哥拉", "贝宁", "博茨瓦那", "布隆迪", "喀麦隆", "加那利群岛", "佛得角", "中非共和国", "塞卜泰", "乍得", "科摩罗", "刚果", "吉布提", "埃及", "赤道几内亚", "埃塞俄比亚", "加蓬", "冈比亚", "加纳", "几内亚", "几内亚(比绍)", "科特迪瓦", "肯尼亚", "利比里亚", "利比亚", "马达加斯加", "马拉维", "马里", "毛里塔尼亚", "毛里求斯", "摩洛哥", "莫桑比克", "纳米比亚", "尼日尔", "尼日利亚", "留尼汪", "卢旺达", "圣多美和普林西比", "塞内加尔", "塞舌尔", "塞拉利昂", "索马里", "南非", "西撒哈拉", "苏丹", "坦桑尼亚", "多哥", "突尼斯", "乌干达", "布基纳法索", "民主刚果", "赞比亚", "津巴布韦", "莱索托", "梅利利亚", "斯威士兰", "厄立特里亚", "马约特岛", "非洲其他国家(地区)", "比利时", "丹麦", "英国", "德国", "法国", "爱尔兰", "意大利", "卢森堡", "荷兰", "希腊", "葡萄牙", "西班牙", "阿尔巴尼亚", "安道尔", "奥地利", "保加利亚", "芬兰", "直布罗陀", "匈牙利", "冰岛", "列支敦士登", "马耳他", "摩纳哥", "挪威", "波兰", "罗马尼亚", "圣马力诺", "瑞典", "瑞士", "爱沙尼亚", "拉脱维亚", "立陶宛", "格鲁吉亚", "亚美尼亚", "阿塞拜疆", "白俄罗斯", "摩尔多瓦", "俄罗斯", "乌克兰", "塞尔维亚和黑山", "斯洛文尼亚", "克罗地亚", "捷克共和国", "斯洛伐克", "马其顿", "波斯尼亚-黑塞哥维那共和", "梵蒂冈城国", "法罗群岛", "欧洲其他国家(地区)", "安提瓜和巴布达", "阿根廷", "阿鲁巴岛", "巴哈马", "巴巴多斯", "伯利兹", "玻利维亚", "博内尔", "巴西", "开曼群岛", "智利", "哥伦比亚", "多米尼亚共和国", "哥斯达黎加", "古巴", "库腊索岛", "多米尼加共和国", "厄瓜多尔", "法属圭亚那", "格林纳达", "瓜德罗普", "危地马拉", "圭亚那", "海地", "洪都拉斯", "牙买加", "马提尼克", "墨西哥", "蒙特塞拉特", "尼加拉瓜", "巴拿马", "巴拉圭", "秘鲁", "波多黎各", "萨巴", "圣卢西亚", "圣马丁岛", "圣文森特和格林纳丁斯", "萨尔瓦多", "苏里南", "特立尼达和多巴哥", "特克斯和凯科斯群岛", "乌拉圭", "委内瑞拉", "英属维尔京群岛", "圣其茨-尼维斯", "圣皮埃尔和密克隆", "荷属安地列斯群岛", "拉丁美洲其他国家(地区)", "加拿大", "美国", "格陵兰", "百慕大", "北美洲其他国家(地区)", "澳大利亚", "库克群岛", "斐济", "盖比群岛", "马克萨斯群岛", "瑙鲁", "新喀里多尼亚", "瓦努阿图", "新西兰", "诺福克岛", "巴布亚新几内亚", "社会群岛", "所罗门群岛", "汤加", "土阿莫土群岛", "土布艾群岛", "萨摩亚", "基里巴斯", "图瓦卢", "密克罗尼西亚联邦", "马绍尔群岛", "帕劳共和国", "法属波利尼西亚", "瓦利斯和浮图纳", "大洋洲其他国家(地区)", "国(地)别不详的", "联合国及机构和国际组织"})
        Me.f国家ComboBox.Location = New System.Drawing.Point(3, 3)
        Me.f国家ComboBox.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.f国家ComboBox.Name = "f国家ComboBox"
        Me.f国家ComboBox.Size = New System.Drawing.Size(83, 23)
        Me.f国家ComboBox.TabIndex = 7
        AddHandler Me.f国家ComboBox.SelectedIndexChanged, AddressOf Me.f国家ComboBox_SelectedIndexChanged
        '
        'f省ComboBox
        '
        Me.f省ComboBox.BackColor = System.Drawing.Color.Ivory
        Me.f省ComboBox.DropDownHeight = 250
        Me.f省ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.f省ComboBox.DropDownWidth = 200
        Me.f省ComboBox.Font = New System.Drawing.Font("宋体", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.f省ComboBox.FormattingEnabled = True
        Me.f省ComboBox.IntegralHeight = False
        Me.f省ComboBox.ItemHeight = 15
        Me.f省ComboBox.Location = New System.Drawing.Point(88, 3)
        Me.f省ComboBox.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.f省ComboBox.Name = "f省ComboBox"
        Me.f省ComboBox.Size = New System.Drawing.Size(110, 23)
        Me.f省ComboBox.TabIndex = 9
        AddHandler Me.f省ComboBox.SelectedIndexChanged, AddressOf Me.f省ComboBox_SelectedIndexChanged
        '
        'f市ComboBox
        '
        Me.f市ComboBox.BackColor = System.Drawing.Color.Ivory
        Me.f市ComboBox.DropDownHeight = 250
        Me.f市ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.f市ComboBox.DropDownWidth = 200
        Me.f市ComboBox.Font = New System.Drawing.Font("宋体", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.f市ComboBox.FormattingEnabled = True
        Me.f市ComboBox.IntegralHeight = False
        Me.f市ComboBox.ItemHeight = 15
        Me.f市ComboBox.Location = New System.Drawing.Point(200, 3)
        Me.f市ComboBox.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.f市ComboBox.Name = "f市ComboBox"
        Me.f市ComboBox.Size = New System.Drawing.Size(110, 23)
        Me.f市ComboBox.TabIndex = 11
        AddHandler Me.f市ComboBox.SelectedIndexChanged, AddressOf Me.f市ComboBox_SelectedIndexChanged
        '
        'f地区ComboBox
        '
        Me.f地区ComboBox.BackColor = System.Drawing.Color.Ivory
        Me.f地区ComboBox.DropDownHeight = 250
        Me.f地区ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.f地区ComboBox.DropDownWidth = 200
        Me.f地区ComboBox.Font = New System.Drawing.Font("宋体", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.f地区ComboBox.FormattingEnabled = True
        Me.f地区ComboBox.IntegralHeight = False
        Me.f地区ComboBox.ItemHeight = 15
        Me.f地区ComboBox.Location = New System.Drawing.Point(312, 3)
        Me.f地区ComboBox.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.f地区ComboBox.Name = "f地区ComboBox"
        Me.f地区ComboBox.Size = New System.Drawing.Size(110, 23)
        Me.f地区ComboBox.TabIndex = 13
        AddHandler Me.f地区ComboBox.SelectedValueChanged, AddressOf Me.f地区ComboBox_SelectedValueChanged
        '
        'f地址TextBox
        '
        Me.f地址TextBox.BackColor = System.Drawing.Color.Ivory
        Me.f地址TextBox.Location = New System.Drawing.Point(1, 32)
        Me.f地址TextBox.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.f地址TextBox.MaxLength = 255
        Me.f地址TextBox.Name = "f地址TextBox"
        Me.f地址TextBox.Size = New System.Drawing.Size(100, 23)
        Me.f地址TextBox.TabIndex = 14
        AddHandler Me.f地址TextBox.TextChanged, AddressOf Me.f地址TextBox_TextChanged
        '
        'f首选EmailTextBox
        '
        Me.f首选EmailTextBox.BackColor = System.Drawing.Color.White
        Me.f首选EmailTextBox.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.f首选EmailTextBox.Location = New System.Drawing.Point(109, 116)
        Me.f首选EmailTextBox.MaxLength = 50
        Me.f首选EmailTextBox.Name = "f首选EmailTextBox"
        Me.f首选EmailTextBox.Size = New System.Drawing.Size(400, 23)
        Me.f首选EmailTextBox.TabIndex = 170
        AddHandler Me.f首选EmailTextBox.TextChanged, AddressOf Me.f首选EmailTextBox_TextChanged
        '
        'f第一联系人TextBox
        '
        Me.f第一联系人TextBox.BackColor = System.Drawing.Color.White
        Me.f第一联系人TextBox.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.f第一联系人TextBox.Location = New System.Drawing.Point(109, 86)
        Me.f第一联系人TextBox.MaxLength = 40
        Me.f第一联系人TextBox.Name = "f第一联系人TextBox"
        Me.f第一联系人TextBox.Size = New System.Drawing.Size(400, 23)
        Me.f第一联系人TextBox.TabIndex = 168
        AddHandler Me.f第一联系人TextBox.TextChanged, AddressOf Me.f第一联系人TextBox_TextChanged
        '
        'f单位名称TextBox
        '
        Me.f单位名称TextBox.BackColor = System.Drawing.Color.White
        Me.f单位名称TextBox.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.f单位名称TextBox.Location = New System.Drawing.Point(109, 56)
        Me.f单位名称TextBox.MaxLength = 255
        Me.f单位名称TextBox.Name = "f单位名称TextBox"
        Me.f单位名称TextBox.Size = New System.Drawing.Size(400, 23)
        Me.f单位名称TextBox.TabIndex = 166
        AddHandler Me.f单位名称TextBox.TextChanged, AddressOf Me.f单位名称TextBox_TextChanged
        '
        '物质信息
        '
        Me.物质信息.BackColor = System.Drawing.Color.White
        Me.物质信息.Controls.Add(Me.groupBox2)
        Me.物质信息.Location = New System.Drawing.Point(4, 29)
        Me.物质信息.Name = "物质信息"
        Me.物质信息.Padding = New System.Windows.Forms.Padding(3)
        Me.物质信息.Size = New System.Drawing.Size(828, 635)
        Me.物质信息.TabIndex = 1
        Me.物质信息.Text = "化学物质信息"
        Me.物质信息.UseVisualStyleBackColor = True
        '
        'timer1
        '
        Me.timer1.Enabled = True
        Me.timer1.Interval = 1000
        AddHandler Me.timer1.Tick, AddressOf Me.timer1_Tick
        '
        'splitContainer1
        '
        Me.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.splitContainer1.Name = "splitContainer1"
        '
        'splitContainer1.Panel1
        '
        Me.splitContainer1.Panel1.Controls.Add(Me.panel2)
        Me.splitContainer1.Panel1.Controls.Add(Me.webBrowser1)
        '
        'splitContainer1.Panel2
        '
        Me.splitContainer1.Panel2.Controls.Add(Me.tabControl1)
        Me.splitContainer1.Size = New System.Drawing.Size(1260, 668)
        Me.splitContainer1.SplitterDistance = 420
        Me.splitContainer1.TabIndex = 5
        AddHandler Me.splitContainer1.SplitterMoved, AddressOf Me.splitContainer1_SplitterMoved
        '
        'webBrowser1
        '
        Me.webBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.webBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webBrowser1.Name = "webBrowser1"
        Me.webBrowser1.Size = New System.Drawing.Size(420, 668)
        Me.webBrowser1.TabIndex = 0
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1260, 716)
        Me.Controls.Add(Me.splitContainer1)
        Me.Controls.Add(Me.statusStrip1)
        Me.Controls.Add(Me.toolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1000, 700)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "化学物质技术判别"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        AddHandler Me.FormClosing, AddressOf Me.Form1_FormClosing
        AddHandler Me.Load, AddressOf Me.Form1_Load
        AddHandler Me.Shown, AddressOf Me.Form1_Shown
        AddHandler MyBase.Resize, AddressOf Me.Form1_Resize
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.statusStrip1.ResumeLayout(False)
        Me.statusStrip1.PerformLayout()
        Me.groupBox2.ResumeLayout(False)
        Me.splitContainer2.Panel1.ResumeLayout(False)
        Me.splitContainer2.Panel1.PerformLayout()
        Me.splitContainer2.Panel2.ResumeLayout(False)
        Me.splitContainer2.Panel2.PerformLayout()
        CType(Me.splitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitContainer2.ResumeLayout(False)
        CType(Me.f结构式PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.toolStrip4.ResumeLayout(False)
        Me.toolStrip4.PerformLayout()
        Me.toolStrip5.ResumeLayout(False)
        Me.toolStrip5.PerformLayout()
        Me.panel1.ResumeLayout(False)
        Me.panel1.PerformLayout()
        Me.contextMenuStrip1.ResumeLayout(False)
        Me.panel2.ResumeLayout(False)
        Me.panel2.PerformLayout()
        Me.toolStrip2.ResumeLayout(False)
        Me.toolStrip2.PerformLayout()
        Me.tabControl1.ResumeLayout(False)
        Me.申报人信息.ResumeLayout(False)
        Me.申报人信息.PerformLayout()
        Me.flowLayoutPanel2.ResumeLayout(False)
        Me.flowLayoutPanel2.PerformLayout()
        Me.物质信息.ResumeLayout(False)
        Me.splitContainer1.Panel1.ResumeLayout(False)
        Me.splitContainer1.Panel2.ResumeLayout(False)
        CType(Me.splitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
