Partial Class Form1
    Inherits System.Windows.Forms.Form

    'The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.打开ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.参数ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.载入参数ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.保存参数ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.智能画线ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.清除ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.清除画线ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.清除文本ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OCRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.导出文本ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.导入文本ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OCR到当前页ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.切图ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.词条单行切图ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.词条整体切图ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.校对ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.重载校对ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.另存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.CheckBox_illustration = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown23 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown22 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown21 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox_OCR = New System.Windows.Forms.CheckBox()
        Me.CheckBox0 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Auto_Split = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown16 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox_AutoOCR = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_AutoDraw = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Save = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_M = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_NoShow = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_NoDraw = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown15 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown14 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown13 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown12 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown11 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown10 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown20 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown18 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown19 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown9 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown8 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown7 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown6 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericUpDown17 = New System.Windows.Forms.NumericUpDown()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.NumericUpDown23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.打开ToolStripMenuItem, Me.参数ToolStripMenuItem, Me.智能画线ToolStripMenuItem, Me.清除ToolStripMenuItem, Me.OCRToolStripMenuItem, Me.切图ToolStripMenuItem, Me.校对ToolStripMenuItem, Me.重载校对ToolStripMenuItem, Me.另存ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(4, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 30)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        '打开ToolStripMenuItem
        '
        Me.打开ToolStripMenuItem.Name = "打开ToolStripMenuItem"
        Me.打开ToolStripMenuItem.Size = New System.Drawing.Size(54, 26)
        Me.打开ToolStripMenuItem.Text = "打开"
        '
        '参数ToolStripMenuItem
        '
        Me.参数ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.载入参数ToolStripMenuItem, Me.保存参数ToolStripMenuItem})
        Me.参数ToolStripMenuItem.Name = "参数ToolStripMenuItem"
        Me.参数ToolStripMenuItem.Size = New System.Drawing.Size(54, 26)
        Me.参数ToolStripMenuItem.Text = "参数"
        '
        '载入参数ToolStripMenuItem
        '
        Me.载入参数ToolStripMenuItem.Name = "载入参数ToolStripMenuItem"
        Me.载入参数ToolStripMenuItem.Size = New System.Drawing.Size(144, 26)
        Me.载入参数ToolStripMenuItem.Text = "载入参数"
        '
        '保存参数ToolStripMenuItem
        '
        Me.保存参数ToolStripMenuItem.Name = "保存参数ToolStripMenuItem"
        Me.保存参数ToolStripMenuItem.Size = New System.Drawing.Size(144, 26)
        Me.保存参数ToolStripMenuItem.Text = "保存参数"
        '
        '智能画线ToolStripMenuItem
        '
        Me.智能画线ToolStripMenuItem.Name = "智能画线ToolStripMenuItem"
        Me.智能画线ToolStripMenuItem.Size = New System.Drawing.Size(86, 26)
        Me.智能画线ToolStripMenuItem.Text = "智能画线"
        '
        '清除ToolStripMenuItem
        '
        Me.清除ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.清除画线ToolStripMenuItem, Me.清除文本ToolStripMenuItem})
        Me.清除ToolStripMenuItem.Name = "清除ToolStripMenuItem"
        Me.清除ToolStripMenuItem.Size = New System.Drawing.Size(54, 26)
        Me.清除ToolStripMenuItem.Text = "清除"
        '
        '清除画线ToolStripMenuItem
        '
        Me.清除画线ToolStripMenuItem.Name = "清除画线ToolStripMenuItem"
        Me.清除画线ToolStripMenuItem.Size = New System.Drawing.Size(144, 26)
        Me.清除画线ToolStripMenuItem.Text = "清除画线"
        '
        '清除文本ToolStripMenuItem
        '
        Me.清除文本ToolStripMenuItem.Name = "清除文本ToolStripMenuItem"
        Me.清除文本ToolStripMenuItem.Size = New System.Drawing.Size(144, 26)
        Me.清除文本ToolStripMenuItem.Text = "清除文本"
        '
        'OCRToolStripMenuItem
        '
        Me.OCRToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.导出文本ToolStripMenuItem, Me.导入文本ToolStripMenuItem, Me.OCR到当前页ToolStripMenuItem})
        Me.OCRToolStripMenuItem.Name = "OCRToolStripMenuItem"
        Me.OCRToolStripMenuItem.Size = New System.Drawing.Size(57, 26)
        Me.OCRToolStripMenuItem.Text = "OCR"
        '
        '导出文本ToolStripMenuItem
        '
        Me.导出文本ToolStripMenuItem.Name = "导出文本ToolStripMenuItem"
        Me.导出文本ToolStripMenuItem.Size = New System.Drawing.Size(179, 26)
        Me.导出文本ToolStripMenuItem.Text = "1. 导出文本"
        '
        '导入文本ToolStripMenuItem
        '
        Me.导入文本ToolStripMenuItem.Name = "导入文本ToolStripMenuItem"
        Me.导入文本ToolStripMenuItem.Size = New System.Drawing.Size(179, 26)
        Me.导入文本ToolStripMenuItem.Text = "2. 导入文本"
        '
        'OCR到当前页ToolStripMenuItem
        '
        Me.OCR到当前页ToolStripMenuItem.Name = "OCR到当前页ToolStripMenuItem"
        Me.OCR到当前页ToolStripMenuItem.Size = New System.Drawing.Size(179, 26)
        Me.OCR到当前页ToolStripMenuItem.Text = "3. OCR(1+2)"
        '
        '切图ToolStripMenuItem
        '
        Me.切图ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.词条单行切图ToolStripMenuItem, Me.词条整体切图ToolStripMenuItem})
        Me.切图ToolStripMenuItem.Name = "切图ToolStripMenuItem"
        Me.切图ToolStripMenuItem.Size = New System.Drawing.Size(54, 26)
        Me.切图ToolStripMenuItem.Text = "切图"
        '
        '词条单行切图ToolStripMenuItem
        '
        Me.词条单行切图ToolStripMenuItem.Name = "词条单行切图ToolStripMenuItem"
        Me.词条单行切图ToolStripMenuItem.Size = New System.Drawing.Size(196, 26)
        Me.词条单行切图ToolStripMenuItem.Text = "1. 词条单行切图"
        '
        '词条整体切图ToolStripMenuItem
        '
        Me.词条整体切图ToolStripMenuItem.Name = "词条整体切图ToolStripMenuItem"
        Me.词条整体切图ToolStripMenuItem.Size = New System.Drawing.Size(196, 26)
        Me.词条整体切图ToolStripMenuItem.Text = "2. 词条整体切图"
        '
        '校对ToolStripMenuItem
        '
        Me.校对ToolStripMenuItem.Name = "校对ToolStripMenuItem"
        Me.校对ToolStripMenuItem.Size = New System.Drawing.Size(54, 26)
        Me.校对ToolStripMenuItem.Text = "校对"
        '
        '重载校对ToolStripMenuItem
        '
        Me.重载校对ToolStripMenuItem.Name = "重载校对ToolStripMenuItem"
        Me.重载校对ToolStripMenuItem.Size = New System.Drawing.Size(86, 26)
        Me.重载校对ToolStripMenuItem.Text = "重载校对"
        '
        '另存ToolStripMenuItem
        '
        Me.另存ToolStripMenuItem.Name = "另存ToolStripMenuItem"
        Me.另存ToolStripMenuItem.Size = New System.Drawing.Size(54, 26)
        Me.另存ToolStripMenuItem.Text = "保存"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 30)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckBox_illustration)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown23)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown22)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown21)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckBox_OCR)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckBox0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckBox_Auto_Split)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown16)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckBox_AutoOCR)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckBox5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckBox_AutoDraw)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckBox4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckBox_Save)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckBox3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckBox_M)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckBox2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckBox_NoShow)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckBox_NoDraw)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown15)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown14)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown13)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown12)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown11)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown10)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown20)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown18)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown19)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown9)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown8)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown7)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.NumericUpDown17)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBox3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBox2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ComboBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label111)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label101)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label102)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label106)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label107)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label105)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label109)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label110)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label103)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label108)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label104)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListBox3)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1008, 891)
        Me.SplitContainer1.SplitterDistance = 150
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 1
        '
        'CheckBox_illustration
        '
        Me.CheckBox_illustration.AutoSize = True
        Me.CheckBox_illustration.Location = New System.Drawing.Point(48, 434)
        Me.CheckBox_illustration.Name = "CheckBox_illustration"
        Me.CheckBox_illustration.Size = New System.Drawing.Size(38, 17)
        Me.CheckBox_illustration.TabIndex = 213
        Me.CheckBox_illustration.Text = "图"
        Me.CheckBox_illustration.UseVisualStyleBackColor = True
        '
        'NumericUpDown23
        '
        Me.NumericUpDown23.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown23.Location = New System.Drawing.Point(77, 145)
        Me.NumericUpDown23.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown23.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDown23.Name = "NumericUpDown23"
        Me.NumericUpDown23.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown23.TabIndex = 212
        '
        'NumericUpDown22
        '
        Me.NumericUpDown22.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown22.Location = New System.Drawing.Point(17, 145)
        Me.NumericUpDown22.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown22.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDown22.Name = "NumericUpDown22"
        Me.NumericUpDown22.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown22.TabIndex = 211
        '
        'NumericUpDown21
        '
        Me.NumericUpDown21.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown21.Location = New System.Drawing.Point(17, 409)
        Me.NumericUpDown21.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown21.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown21.Name = "NumericUpDown21"
        Me.NumericUpDown21.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown21.TabIndex = 210
        Me.NumericUpDown21.Value = New Decimal(New Integer() {700, 0, 0, 0})
        '
        'CheckBox_OCR
        '
        Me.CheckBox_OCR.AutoSize = True
        Me.CheckBox_OCR.Checked = True
        Me.CheckBox_OCR.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_OCR.Location = New System.Drawing.Point(12, 532)
        Me.CheckBox_OCR.Name = "CheckBox_OCR"
        Me.CheckBox_OCR.Size = New System.Drawing.Size(73, 17)
        Me.CheckBox_OCR.TabIndex = 24
        Me.CheckBox_OCR.Text = "OCR替换"
        Me.CheckBox_OCR.UseVisualStyleBackColor = True
        '
        'CheckBox0
        '
        Me.CheckBox0.AutoSize = True
        Me.CheckBox0.Location = New System.Drawing.Point(87, 532)
        Me.CheckBox0.Name = "CheckBox0"
        Me.CheckBox0.Size = New System.Drawing.Size(45, 17)
        Me.CheckBox0.TabIndex = 26
        Me.CheckBox0.Text = "Y下"
        Me.CheckBox0.UseVisualStyleBackColor = True
        '
        'CheckBox_Auto_Split
        '
        Me.CheckBox_Auto_Split.AutoSize = True
        Me.CheckBox_Auto_Split.Location = New System.Drawing.Point(12, 518)
        Me.CheckBox_Auto_Split.Name = "CheckBox_Auto_Split"
        Me.CheckBox_Auto_Split.Size = New System.Drawing.Size(74, 17)
        Me.CheckBox_Auto_Split.TabIndex = 23
        Me.CheckBox_Auto_Split.Text = "自动切图"
        Me.CheckBox_Auto_Split.UseVisualStyleBackColor = True
        '
        'NumericUpDown16
        '
        Me.NumericUpDown16.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown16.Location = New System.Drawing.Point(87, 506)
        Me.NumericUpDown16.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown16.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.NumericUpDown16.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown16.Name = "NumericUpDown16"
        Me.NumericUpDown16.Size = New System.Drawing.Size(46, 25)
        Me.NumericUpDown16.TabIndex = 25
        Me.NumericUpDown16.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'CheckBox_AutoOCR
        '
        Me.CheckBox_AutoOCR.AutoSize = True
        Me.CheckBox_AutoOCR.Location = New System.Drawing.Point(12, 504)
        Me.CheckBox_AutoOCR.Name = "CheckBox_AutoOCR"
        Me.CheckBox_AutoOCR.Size = New System.Drawing.Size(73, 17)
        Me.CheckBox_AutoOCR.TabIndex = 22
        Me.CheckBox_AutoOCR.Text = "自动OCR"
        Me.CheckBox_AutoOCR.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Checked = True
        Me.CheckBox5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5.Location = New System.Drawing.Point(87, 490)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(47, 17)
        Me.CheckBox5.TabIndex = 205
        Me.CheckBox5.Text = "SSS"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox_AutoDraw
        '
        Me.CheckBox_AutoDraw.AutoSize = True
        Me.CheckBox_AutoDraw.Location = New System.Drawing.Point(12, 490)
        Me.CheckBox_AutoDraw.Name = "CheckBox_AutoDraw"
        Me.CheckBox_AutoDraw.Size = New System.Drawing.Size(74, 17)
        Me.CheckBox_AutoDraw.TabIndex = 21
        Me.CheckBox_AutoDraw.Text = "自动画线"
        Me.CheckBox_AutoDraw.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(87, 476)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(46, 17)
        Me.CheckBox4.TabIndex = 204
        Me.CheckBox4.Text = "CK4"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox_Save
        '
        Me.CheckBox_Save.AutoSize = True
        Me.CheckBox_Save.Location = New System.Drawing.Point(12, 476)
        Me.CheckBox_Save.Name = "CheckBox_Save"
        Me.CheckBox_Save.Size = New System.Drawing.Size(74, 17)
        Me.CheckBox_Save.TabIndex = 20
        Me.CheckBox_Save.Text = "自动保存"
        Me.CheckBox_Save.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(87, 462)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(46, 17)
        Me.CheckBox3.TabIndex = 203
        Me.CheckBox3.Text = "CK3"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox_M
        '
        Me.CheckBox_M.AutoSize = True
        Me.CheckBox_M.Location = New System.Drawing.Point(12, 462)
        Me.CheckBox_M.Name = "CheckBox_M"
        Me.CheckBox_M.Size = New System.Drawing.Size(74, 17)
        Me.CheckBox_M.TabIndex = 19
        Me.CheckBox_M.Text = "手动模式"
        Me.CheckBox_M.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(87, 448)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(46, 17)
        Me.CheckBox2.TabIndex = 202
        Me.CheckBox2.Text = "CK2"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox_NoShow
        '
        Me.CheckBox_NoShow.AutoSize = True
        Me.CheckBox_NoShow.Location = New System.Drawing.Point(12, 448)
        Me.CheckBox_NoShow.Name = "CheckBox_NoShow"
        Me.CheckBox_NoShow.Size = New System.Drawing.Size(74, 17)
        Me.CheckBox_NoShow.TabIndex = 18
        Me.CheckBox_NoShow.Text = "隐藏线框"
        Me.CheckBox_NoShow.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(87, 434)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(46, 17)
        Me.CheckBox1.TabIndex = 201
        Me.CheckBox1.Text = "CK1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox_NoDraw
        '
        Me.CheckBox_NoDraw.AutoSize = True
        Me.CheckBox_NoDraw.Location = New System.Drawing.Point(12, 434)
        Me.CheckBox_NoDraw.Name = "CheckBox_NoDraw"
        Me.CheckBox_NoDraw.Size = New System.Drawing.Size(38, 17)
        Me.CheckBox_NoDraw.TabIndex = 17
        Me.CheckBox_NoDraw.Text = "禁"
        Me.CheckBox_NoDraw.UseVisualStyleBackColor = True
        '
        'NumericUpDown15
        '
        Me.NumericUpDown15.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown15.Location = New System.Drawing.Point(77, 409)
        Me.NumericUpDown15.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown15.Maximum = New Decimal(New Integer() {110, 0, 0, 0})
        Me.NumericUpDown15.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown15.Name = "NumericUpDown15"
        Me.NumericUpDown15.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown15.TabIndex = 16
        Me.NumericUpDown15.Value = New Decimal(New Integer() {90, 0, 0, 0})
        '
        'NumericUpDown14
        '
        Me.NumericUpDown14.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown14.Location = New System.Drawing.Point(77, 385)
        Me.NumericUpDown14.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown14.Maximum = New Decimal(New Integer() {765, 0, 0, 0})
        Me.NumericUpDown14.Name = "NumericUpDown14"
        Me.NumericUpDown14.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown14.TabIndex = 15
        Me.NumericUpDown14.Value = New Decimal(New Integer() {300, 0, 0, 0})
        '
        'NumericUpDown13
        '
        Me.NumericUpDown13.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown13.Location = New System.Drawing.Point(77, 361)
        Me.NumericUpDown13.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown13.Name = "NumericUpDown13"
        Me.NumericUpDown13.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown13.TabIndex = 13
        Me.NumericUpDown13.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'NumericUpDown12
        '
        Me.NumericUpDown12.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown12.Location = New System.Drawing.Point(77, 337)
        Me.NumericUpDown12.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown12.Name = "NumericUpDown12"
        Me.NumericUpDown12.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown12.TabIndex = 12
        Me.NumericUpDown12.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDown11
        '
        Me.NumericUpDown11.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown11.Location = New System.Drawing.Point(77, 313)
        Me.NumericUpDown11.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown11.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.NumericUpDown11.Name = "NumericUpDown11"
        Me.NumericUpDown11.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown11.TabIndex = 11
        Me.NumericUpDown11.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'NumericUpDown10
        '
        Me.NumericUpDown10.DecimalPlaces = 1
        Me.NumericUpDown10.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown10.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDown10.Location = New System.Drawing.Point(93, 289)
        Me.NumericUpDown10.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown10.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericUpDown10.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown10.Name = "NumericUpDown10"
        Me.NumericUpDown10.Size = New System.Drawing.Size(40, 25)
        Me.NumericUpDown10.TabIndex = 10
        Me.NumericUpDown10.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDown20
        '
        Me.NumericUpDown20.DecimalPlaces = 1
        Me.NumericUpDown20.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown20.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDown20.Location = New System.Drawing.Point(93, 265)
        Me.NumericUpDown20.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown20.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown20.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown20.Name = "NumericUpDown20"
        Me.NumericUpDown20.Size = New System.Drawing.Size(40, 25)
        Me.NumericUpDown20.TabIndex = 208
        Me.NumericUpDown20.Value = New Decimal(New Integer() {15, 0, 0, 65536})
        '
        'NumericUpDown18
        '
        Me.NumericUpDown18.DecimalPlaces = 1
        Me.NumericUpDown18.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown18.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDown18.Location = New System.Drawing.Point(20, 241)
        Me.NumericUpDown18.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown18.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDown18.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown18.Name = "NumericUpDown18"
        Me.NumericUpDown18.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown18.TabIndex = 206
        Me.NumericUpDown18.Value = New Decimal(New Integer() {12, 0, 0, 65536})
        '
        'NumericUpDown19
        '
        Me.NumericUpDown19.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown19.Location = New System.Drawing.Point(77, 241)
        Me.NumericUpDown19.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown19.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NumericUpDown19.Minimum = New Decimal(New Integer() {5, 0, 0, -2147483648})
        Me.NumericUpDown19.Name = "NumericUpDown19"
        Me.NumericUpDown19.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown19.TabIndex = 207
        Me.NumericUpDown19.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'NumericUpDown9
        '
        Me.NumericUpDown9.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown9.Location = New System.Drawing.Point(77, 217)
        Me.NumericUpDown9.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown9.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NumericUpDown9.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.NumericUpDown9.Name = "NumericUpDown9"
        Me.NumericUpDown9.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown9.TabIndex = 9
        Me.NumericUpDown9.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'NumericUpDown8
        '
        Me.NumericUpDown8.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown8.Location = New System.Drawing.Point(77, 193)
        Me.NumericUpDown8.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown8.Name = "NumericUpDown8"
        Me.NumericUpDown8.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown8.TabIndex = 8
        Me.NumericUpDown8.Value = New Decimal(New Integer() {26, 0, 0, 0})
        '
        'NumericUpDown7
        '
        Me.NumericUpDown7.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown7.Location = New System.Drawing.Point(77, 169)
        Me.NumericUpDown7.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown7.Name = "NumericUpDown7"
        Me.NumericUpDown7.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown7.TabIndex = 7
        Me.NumericUpDown7.Value = New Decimal(New Integer() {28, 0, 0, 0})
        '
        'NumericUpDown6
        '
        Me.NumericUpDown6.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown6.Location = New System.Drawing.Point(77, 121)
        Me.NumericUpDown6.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown6.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDown6.Name = "NumericUpDown6"
        Me.NumericUpDown6.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown6.TabIndex = 6
        Me.NumericUpDown6.Value = New Decimal(New Integer() {28, 0, 0, 0})
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown5.Location = New System.Drawing.Point(77, 97)
        Me.NumericUpDown5.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown5.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown5.TabIndex = 5
        Me.NumericUpDown5.Value = New Decimal(New Integer() {400, 0, 0, 0})
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown4.Location = New System.Drawing.Point(77, 73)
        Me.NumericUpDown4.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown4.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown4.TabIndex = 4
        Me.NumericUpDown4.Value = New Decimal(New Integer() {55, 0, 0, 0})
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown3.Location = New System.Drawing.Point(77, 49)
        Me.NumericUpDown3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown3.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown3.TabIndex = 3
        Me.NumericUpDown3.Value = New Decimal(New Integer() {700, 0, 0, 0})
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown2.Location = New System.Drawing.Point(77, 25)
        Me.NumericUpDown2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown2.TabIndex = 2
        Me.NumericUpDown2.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown1.Location = New System.Drawing.Point(77, 1)
        Me.NumericUpDown1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown1.TabIndex = 1
        Me.NumericUpDown1.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 267)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 20)
        Me.Label4.TabIndex = 209
        Me.Label4.Text = "向上比例: 1/"
        '
        'NumericUpDown17
        '
        Me.NumericUpDown17.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.NumericUpDown17.Location = New System.Drawing.Point(17, 385)
        Me.NumericUpDown17.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.NumericUpDown17.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown17.Name = "NumericUpDown17"
        Me.NumericUpDown17.Size = New System.Drawing.Size(56, 25)
        Me.NumericUpDown17.TabIndex = 14
        Me.NumericUpDown17.Value = New Decimal(New Integer() {999, 0, 0, 0})
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(61, 571)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(45, 20)
        Me.TextBox3.TabIndex = 29
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(109, 571)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(25, 20)
        Me.Button2.TabIndex = 29
        Me.Button2.Text = "√"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(13, 571)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(45, 20)
        Me.TextBox2.TabIndex = 28
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(109, 592)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(25, 20)
        Me.Button1.TabIndex = 31
        Me.Button1.Text = "√"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(13, 592)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(93, 20)
        Me.TextBox1.TabIndex = 30
        '
        'ComboBox1
        '
        Me.ComboBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"eng", "spa", "ita", "fra", "por", "deu", "chi_sim", "chi_tra", "afr", "amh", "ara", "asm", "aze", "aze_cyrl", "bel", "ben", "bod", "bos", "bul", "cat", "ceb", "ces", "chr", "cym", "dan", "dan_frak", "deu_frak", "dzo", "ell", "enm", "epo", "equ", "est", "eus", "fas", "fin", "frk", "frm", "gle", "glg", "grc", "guj", "hat", "heb", "hin", "hrv", "hun", "iku", "ind", "isl", "ita_old", "jav", "jpn", "kan", "kat", "kat_old", "kaz", "khm", "kir", "kor", "kur", "lao", "lat", "lav", "lit", "mal", "mar", "mkd", "mlt", "msa", "mya", "nep", "nld", "nor", "ori", "osd", "pan", "pol", "pus", "ron", "rus", "san", "sin", "slk", "slk_frak", "slv", "spa_old", "sqi", "srp", "srp_latn", "swa", "swe", "syr", "tam", "tel", "tgk", "tgl", "tha", "tir", "tur", "uig", "ukr", "urd", "uzb", "uzb_cyrl", "vie", "yid"})
        Me.ComboBox1.Location = New System.Drawing.Point(61, 549)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox1.TabIndex = 27
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 550)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 20)
        Me.Label5.TabIndex = 202
        Me.Label5.Text = "语言:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Info
        Me.Label3.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.InfoText
        Me.Label3.Location = New System.Drawing.Point(12, 99)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 20)
        Me.Label3.TabIndex = 197
        Me.Label3.Text = "　手动Ｙ:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.Label1.Location = New System.Drawing.Point(12, 123)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 20)
        Me.Label1.TabIndex = 192
        Me.Label1.Text = "　手动Ｘ:"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label111.Location = New System.Drawing.Point(12, 219)
        Me.Label111.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(68, 20)
        Me.Label111.TabIndex = 182
        Me.Label111.Text = "行间空白:"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label101.Location = New System.Drawing.Point(12, 3)
        Me.Label101.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(68, 20)
        Me.Label101.TabIndex = 179
        Me.Label101.Text = "词典分栏:"
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label102.Location = New System.Drawing.Point(12, 27)
        Me.Label102.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(68, 20)
        Me.Label102.TabIndex = 177
        Me.Label102.Text = "两栏中隔:"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.Location = New System.Drawing.Point(12, 195)
        Me.Label106.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(68, 20)
        Me.Label106.TabIndex = 166
        Me.Label106.Text = "单行字高:"
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label107.Location = New System.Drawing.Point(12, 291)
        Me.Label107.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(86, 20)
        Me.Label107.TabIndex = 164
        Me.Label107.Text = "向右比例: 1/"
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label105.Location = New System.Drawing.Point(12, 171)
        Me.Label105.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(68, 20)
        Me.Label105.TabIndex = 162
        Me.Label105.Text = "正文缩进:"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label109.Location = New System.Drawing.Point(12, 339)
        Me.Label109.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(68, 20)
        Me.Label109.TabIndex = 160
        Me.Label109.Text = "平行线宽:"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label110.Location = New System.Drawing.Point(12, 363)
        Me.Label110.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(68, 20)
        Me.Label110.TabIndex = 158
        Me.Label110.Text = "垂直线宽:"
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label103.Location = New System.Drawing.Point(12, 51)
        Me.Label103.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(68, 20)
        Me.Label103.TabIndex = 156
        Me.Label103.Text = "单栏宽距:"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.Location = New System.Drawing.Point(12, 315)
        Me.Label108.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(68, 20)
        Me.Label108.TabIndex = 154
        Me.Label108.Text = "微调判距:"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label104.Location = New System.Drawing.Point(12, 75)
        Me.Label104.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(68, 20)
        Me.Label104.TabIndex = 152
        Me.Label104.Text = "起始点Ｙ:"
        '
        'ListBox3
        '
        Me.ListBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox3.Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.ItemHeight = 19
        Me.ListBox3.Location = New System.Drawing.Point(13, 615)
        Me.ListBox3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ListBox3.MaximumSize = New System.Drawing.Size(120, 800)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(120, 384)
        Me.ListBox3.TabIndex = 31
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.IsSplitterFixed = True
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Panel1Collapsed = True
        Me.SplitContainer2.Panel1MinSize = 0
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.AutoScroll = True
        Me.SplitContainer2.Panel2.Controls.Add(Me.PictureBox1)
        Me.SplitContainer2.Panel2MinSize = 300
        Me.SplitContainer2.Size = New System.Drawing.Size(857, 891)
        Me.SplitContainer2.SplitterDistance = 25
        Me.SplitContainer2.SplitterWidth = 1
        Me.SplitContainer2.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox1.Location = New System.Drawing.Point(2, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(500, 600)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Size = New System.Drawing.Size(150, 100)
        Me.SplitContainer3.TabIndex = 0
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(0, 0)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(120, 95)
        Me.ListBox1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 100)
        Me.Panel1.TabIndex = 0
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 5000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 921)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MinimumSize = New System.Drawing.Size(900, 750)
        Me.Name = "Form1"
        Me.Text = "图片词典_画线"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.NumericUpDown23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown17, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
