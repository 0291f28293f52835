<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblStep = New System.Windows.Forms.Label()
        Me.lnkReg = New System.Windows.Forms.LinkLabel()
        Me.BtnRun = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.BtnSelectSplitOutFolder = New System.Windows.Forms.Button()
        Me.ChkOutSubFolder = New System.Windows.Forms.CheckBox()
        Me.txtSplitOutFolder = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtHeader = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSplitColumn2 = New System.Windows.Forms.TextBox()
        Me.txtSplitColumn1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSplitFileCount = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSplitLinesCount = New System.Windows.Forms.TextBox()
        Me.txtSplitMaxSize = New System.Windows.Forms.TextBox()
        Me.CmbSplitSizeUnit = New System.Windows.Forms.ComboBox()
        Me.RbSplitByColumn = New System.Windows.Forms.RadioButton()
        Me.RbSplitByFilesCount = New System.Windows.Forms.RadioButton()
        Me.RbSplitByLinesCount = New System.Windows.Forms.RadioButton()
        Me.RbSplitByFileSize = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtSplitNewFileName4 = New System.Windows.Forms.TextBox()
        Me.RbSplitNewFileName4 = New System.Windows.Forms.RadioButton()
        Me.lblRbSplitNewFileName3 = New System.Windows.Forms.Label()
        Me.CmbRbSplitNewFileName3 = New System.Windows.Forms.ComboBox()
        Me.RbSplitNewFileName3 = New System.Windows.Forms.RadioButton()
        Me.RbSplitNewFileName2 = New System.Windows.Forms.RadioButton()
        Me.RbSplitNewFileName1 = New System.Windows.Forms.RadioButton()
        Me.BtnSplitRemoveAllFiles = New System.Windows.Forms.Button()
        Me.BtnSplitRemoveFile = New System.Windows.Forms.Button()
        Me.BtnSplitAddFile = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.RbUnite2 = New System.Windows.Forms.RadioButton()
        Me.RbUnite1 = New System.Windows.Forms.RadioButton()
        Me.lblUniteInsertLine = New System.Windows.Forms.Label()
        Me.txtUniteInsertLineCount = New System.Windows.Forms.TextBox()
        Me.BtnUniteOutFile = New System.Windows.Forms.Button()
        Me.txtUniteOutFile = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.BtnUniteMoveDown = New System.Windows.Forms.Button()
        Me.BtnUniteMoveUp = New System.Windows.Forms.Button()
        Me.BtnUniteRemoveAllFiles = New System.Windows.Forms.Button()
        Me.BtnUniteRemoveFile = New System.Windows.Forms.Button()
        Me.BtnUniteAddFolderFiles = New System.Windows.Forms.Button()
        Me.BtnUniteAddFile = New System.Windows.Forms.Button()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lnkHelp2 = New System.Windows.Forms.LinkLabel()
        Me.lnkHelp1 = New System.Windows.Forms.LinkLabel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblStep)
        Me.Panel1.Controls.Add(Me.lnkReg)
        Me.Panel1.Controls.Add(Me.BtnRun)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 438)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(956, 67)
        Me.Panel1.TabIndex = 0
        '
        'lblStep
        '
        Me.lblStep.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblStep.Location = New System.Drawing.Point(0, 0)
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Size = New System.Drawing.Size(956, 30)
        Me.lblStep.TabIndex = 51
        Me.lblStep.Text = "`lblStep"
        Me.lblStep.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lnkReg
        '
        Me.lnkReg.AutoSize = True
        Me.lnkReg.Location = New System.Drawing.Point(794, 46)
        Me.lnkReg.Name = "lnkReg"
        Me.lnkReg.Size = New System.Drawing.Size(77, 12)
        Me.lnkReg.TabIndex = 50
        Me.lnkReg.TabStop = True
        Me.lnkReg.Text = "取消使用限制"
        '
        'BtnRun
        '
        Me.BtnRun.Location = New System.Drawing.Point(440, 41)
        Me.BtnRun.Name = "BtnRun"
        Me.BtnRun.Size = New System.Drawing.Size(75, 23)
        Me.BtnRun.TabIndex = 0
        Me.BtnRun.Text = "处理"
        Me.BtnRun.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(956, 438)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.BtnSelectSplitOutFolder)
        Me.TabPage1.Controls.Add(Me.ChkOutSubFolder)
        Me.TabPage1.Controls.Add(Me.txtSplitOutFolder)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.BtnSplitRemoveAllFiles)
        Me.TabPage1.Controls.Add(Me.BtnSplitRemoveFile)
        Me.TabPage1.Controls.Add(Me.BtnSplitAddFile)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.ListBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(948, 412)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "文本文件拆分"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'BtnSelectSplitOutFolder
        '
        Me.BtnSelectSplitOutFolder.Location = New System.Drawing.Point(847, 290)
        Me.BtnSelectSplitOutFolder.Name = "BtnSelectSplitOutFolder"
        Me.BtnSelectSplitOutFolder.Size = New System.Drawing.Size(71, 23)
        Me.BtnSelectSplitOutFolder.TabIndex = 30
        Me.BtnSelectSplitOutFolder.Text = "选择"
        Me.BtnSelectSplitOutFolder.UseVisualStyleBackColor = True
        '
        'ChkOutSubFolder
        '
        Me.ChkOutSubFolder.AutoSize = True
        Me.ChkOutSubFolder.Location = New System.Drawing.Point(175, 319)
        Me.ChkOutSubFolder.Name = "ChkOutSubFolder"
        Me.ChkOutSubFolder.Size = New System.Drawing.Size(180, 16)
        Me.ChkOutSubFolder.TabIndex = 29
        Me.ChkOutSubFolder.Text = "为每个源文件创建同名文件夹"
        Me.ChkOutSubFolder.UseVisualStyleBackColor = True
        '
        'txtSplitOutFolder
        '
        Me.txtSplitOutFolder.Location = New System.Drawing.Point(175, 292)
        Me.txtSplitOutFolder.Name = "txtSplitOutFolder"
        Me.txtSplitOutFolder.Size = New System.Drawing.Size(666, 21)
        Me.txtSplitOutFolder.TabIndex = 28
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 295)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(173, 12)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "拆分后的新文件保存到文件夹："
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtHeader)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtSplitColumn2)
        Me.GroupBox2.Controls.Add(Me.txtSplitColumn1)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtSplitFileCount)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtSplitLinesCount)
        Me.GroupBox2.Controls.Add(Me.txtSplitMaxSize)
        Me.GroupBox2.Controls.Add(Me.CmbSplitSizeUnit)
        Me.GroupBox2.Controls.Add(Me.RbSplitByColumn)
        Me.GroupBox2.Controls.Add(Me.RbSplitByFilesCount)
        Me.GroupBox2.Controls.Add(Me.RbSplitByLinesCount)
        Me.GroupBox2.Controls.Add(Me.RbSplitByFileSize)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 113)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(922, 147)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "拆分方式"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(73, 26)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(173, 12)
        Me.Label9.TabIndex = 35
        Me.Label9.Text = "行为标题行，输出到每个新文件"
        '
        'txtHeader
        '
        Me.txtHeader.Location = New System.Drawing.Point(37, 23)
        Me.txtHeader.Name = "txtHeader"
        Me.txtHeader.Size = New System.Drawing.Size(30, 21)
        Me.txtHeader.TabIndex = 34
        Me.txtHeader.Text = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(14, 26)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 12)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "前"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(773, 114)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(137, 12)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "字相同的拆分为一个文件"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(709, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "至"
        '
        'txtSplitColumn2
        '
        Me.txtSplitColumn2.Location = New System.Drawing.Point(732, 107)
        Me.txtSplitColumn2.Name = "txtSplitColumn2"
        Me.txtSplitColumn2.Size = New System.Drawing.Size(35, 21)
        Me.txtSplitColumn2.TabIndex = 30
        Me.txtSplitColumn2.Text = "5"
        '
        'txtSplitColumn1
        '
        Me.txtSplitColumn1.Location = New System.Drawing.Point(668, 107)
        Me.txtSplitColumn1.Name = "txtSplitColumn1"
        Me.txtSplitColumn1.Size = New System.Drawing.Size(35, 21)
        Me.txtSplitColumn1.TabIndex = 29
        Me.txtSplitColumn1.Text = "1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(252, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "个文件"
        '
        'txtSplitFileCount
        '
        Me.txtSplitFileCount.Location = New System.Drawing.Point(201, 110)
        Me.txtSplitFileCount.Name = "txtSplitFileCount"
        Me.txtSplitFileCount.Size = New System.Drawing.Size(45, 21)
        Me.txtSplitFileCount.TabIndex = 27
        Me.txtSplitFileCount.Text = "2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(720, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 12)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "行拆分为一个文件"
        '
        'txtSplitLinesCount
        '
        Me.txtSplitLinesCount.Location = New System.Drawing.Point(656, 69)
        Me.txtSplitLinesCount.Name = "txtSplitLinesCount"
        Me.txtSplitLinesCount.Size = New System.Drawing.Size(58, 21)
        Me.txtSplitLinesCount.TabIndex = 25
        Me.txtSplitLinesCount.Text = "100"
        '
        'txtSplitMaxSize
        '
        Me.txtSplitMaxSize.Location = New System.Drawing.Point(264, 65)
        Me.txtSplitMaxSize.Name = "txtSplitMaxSize"
        Me.txtSplitMaxSize.Size = New System.Drawing.Size(45, 21)
        Me.txtSplitMaxSize.TabIndex = 24
        Me.txtSplitMaxSize.Text = "1"
        '
        'CmbSplitSizeUnit
        '
        Me.CmbSplitSizeUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSplitSizeUnit.FormattingEnabled = True
        Me.CmbSplitSizeUnit.Items.AddRange(New Object() {"KB", "MB"})
        Me.CmbSplitSizeUnit.Location = New System.Drawing.Point(315, 65)
        Me.CmbSplitSizeUnit.Name = "CmbSplitSizeUnit"
        Me.CmbSplitSizeUnit.Size = New System.Drawing.Size(42, 20)
        Me.CmbSplitSizeUnit.TabIndex = 23
        '
        'RbSplitByColumn
        '
        Me.RbSplitByColumn.AutoSize = True
        Me.RbSplitByColumn.Location = New System.Drawing.Point(543, 108)
        Me.RbSplitByColumn.Name = "RbSplitByColumn"
        Me.RbSplitByColumn.Size = New System.Drawing.Size(119, 16)
        Me.RbSplitByColumn.TabIndex = 22
        Me.RbSplitByColumn.Text = "按列拆分，每行第"
        Me.RbSplitByColumn.UseVisualStyleBackColor = True
        '
        'RbSplitByFilesCount
        '
        Me.RbSplitByFilesCount.AutoSize = True
        Me.RbSplitByFilesCount.Location = New System.Drawing.Point(16, 111)
        Me.RbSplitByFilesCount.Name = "RbSplitByFilesCount"
        Me.RbSplitByFilesCount.Size = New System.Drawing.Size(191, 16)
        Me.RbSplitByFilesCount.TabIndex = 21
        Me.RbSplitByFilesCount.Text = "按份数拆分，一个文件拆分为："
        Me.RbSplitByFilesCount.UseVisualStyleBackColor = True
        '
        'RbSplitByLinesCount
        '
        Me.RbSplitByLinesCount.AutoSize = True
        Me.RbSplitByLinesCount.Location = New System.Drawing.Point(543, 69)
        Me.RbSplitByLinesCount.Name = "RbSplitByLinesCount"
        Me.RbSplitByLinesCount.Size = New System.Drawing.Size(107, 16)
        Me.RbSplitByLinesCount.TabIndex = 20
        Me.RbSplitByLinesCount.Text = "按行数拆分，每"
        Me.RbSplitByLinesCount.UseVisualStyleBackColor = True
        '
        'RbSplitByFileSize
        '
        Me.RbSplitByFileSize.AutoSize = True
        Me.RbSplitByFileSize.Checked = True
        Me.RbSplitByFileSize.Location = New System.Drawing.Point(16, 66)
        Me.RbSplitByFileSize.Name = "RbSplitByFileSize"
        Me.RbSplitByFileSize.Size = New System.Drawing.Size(239, 16)
        Me.RbSplitByFileSize.TabIndex = 19
        Me.RbSplitByFileSize.TabStop = True
        Me.RbSplitByFileSize.Text = "按文件大小拆分，拆分后每个文件大小："
        Me.RbSplitByFileSize.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtSplitNewFileName4)
        Me.GroupBox1.Controls.Add(Me.RbSplitNewFileName4)
        Me.GroupBox1.Controls.Add(Me.lblRbSplitNewFileName3)
        Me.GroupBox1.Controls.Add(Me.CmbRbSplitNewFileName3)
        Me.GroupBox1.Controls.Add(Me.RbSplitNewFileName3)
        Me.GroupBox1.Controls.Add(Me.RbSplitNewFileName2)
        Me.GroupBox1.Controls.Add(Me.RbSplitNewFileName1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 340)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(922, 61)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "新文件命名规则"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(758, 33)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 12)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "个字符作为文件名"
        '
        'txtSplitNewFileName4
        '
        Me.txtSplitNewFileName4.Location = New System.Drawing.Point(715, 28)
        Me.txtSplitNewFileName4.MaxLength = 2
        Me.txtSplitNewFileName4.Name = "txtSplitNewFileName4"
        Me.txtSplitNewFileName4.Size = New System.Drawing.Size(35, 21)
        Me.txtSplitNewFileName4.TabIndex = 16
        '
        'RbSplitNewFileName4
        '
        Me.RbSplitNewFileName4.AutoSize = True
        Me.RbSplitNewFileName4.Location = New System.Drawing.Point(615, 29)
        Me.RbSplitNewFileName4.Name = "RbSplitNewFileName4"
        Me.RbSplitNewFileName4.Size = New System.Drawing.Size(95, 16)
        Me.RbSplitNewFileName4.TabIndex = 5
        Me.RbSplitNewFileName4.TabStop = True
        Me.RbSplitNewFileName4.Text = "提取新文件前"
        Me.RbSplitNewFileName4.UseVisualStyleBackColor = True
        '
        'lblRbSplitNewFileName3
        '
        Me.lblRbSplitNewFileName3.AutoSize = True
        Me.lblRbSplitNewFileName3.Location = New System.Drawing.Point(393, 32)
        Me.lblRbSplitNewFileName3.Name = "lblRbSplitNewFileName3"
        Me.lblRbSplitNewFileName3.Size = New System.Drawing.Size(173, 12)
        Me.lblRbSplitNewFileName3.TabIndex = 4
        Me.lblRbSplitNewFileName3.Text = "位格式化数字序号，如0001.txt"
        '
        'CmbRbSplitNewFileName3
        '
        Me.CmbRbSplitNewFileName3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbRbSplitNewFileName3.FormattingEnabled = True
        Me.CmbRbSplitNewFileName3.Items.AddRange(New Object() {"2", "3", "4", "5", "6", "7", "8", "9"})
        Me.CmbRbSplitNewFileName3.Location = New System.Drawing.Point(338, 27)
        Me.CmbRbSplitNewFileName3.Name = "CmbRbSplitNewFileName3"
        Me.CmbRbSplitNewFileName3.Size = New System.Drawing.Size(49, 20)
        Me.CmbRbSplitNewFileName3.TabIndex = 3
        '
        'RbSplitNewFileName3
        '
        Me.RbSplitNewFileName3.AutoSize = True
        Me.RbSplitNewFileName3.Location = New System.Drawing.Point(318, 29)
        Me.RbSplitNewFileName3.Name = "RbSplitNewFileName3"
        Me.RbSplitNewFileName3.Size = New System.Drawing.Size(14, 13)
        Me.RbSplitNewFileName3.TabIndex = 2
        Me.RbSplitNewFileName3.TabStop = True
        Me.RbSplitNewFileName3.UseVisualStyleBackColor = True
        '
        'RbSplitNewFileName2
        '
        Me.RbSplitNewFileName2.AutoSize = True
        Me.RbSplitNewFileName2.Location = New System.Drawing.Point(200, 29)
        Me.RbSplitNewFileName2.Name = "RbSplitNewFileName2"
        Me.RbSplitNewFileName2.Size = New System.Drawing.Size(71, 16)
        Me.RbSplitNewFileName2.TabIndex = 1
        Me.RbSplitNewFileName2.TabStop = True
        Me.RbSplitNewFileName2.Text = "数字序号"
        Me.RbSplitNewFileName2.UseVisualStyleBackColor = True
        '
        'RbSplitNewFileName1
        '
        Me.RbSplitNewFileName1.AutoSize = True
        Me.RbSplitNewFileName1.Location = New System.Drawing.Point(16, 29)
        Me.RbSplitNewFileName1.Name = "RbSplitNewFileName1"
        Me.RbSplitNewFileName1.Size = New System.Drawing.Size(131, 16)
        Me.RbSplitNewFileName1.TabIndex = 0
        Me.RbSplitNewFileName1.TabStop = True
        Me.RbSplitNewFileName1.Text = "源文件名加数字序号"
        Me.RbSplitNewFileName1.UseVisualStyleBackColor = True
        '
        'BtnSplitRemoveAllFiles
        '
        Me.BtnSplitRemoveAllFiles.Location = New System.Drawing.Point(861, 75)
        Me.BtnSplitRemoveAllFiles.Name = "BtnSplitRemoveAllFiles"
        Me.BtnSplitRemoveAllFiles.Size = New System.Drawing.Size(78, 23)
        Me.BtnSplitRemoveAllFiles.TabIndex = 7
        Me.BtnSplitRemoveAllFiles.Text = "清空列表"
        Me.BtnSplitRemoveAllFiles.UseVisualStyleBackColor = True
        '
        'BtnSplitRemoveFile
        '
        Me.BtnSplitRemoveFile.Location = New System.Drawing.Point(861, 46)
        Me.BtnSplitRemoveFile.Name = "BtnSplitRemoveFile"
        Me.BtnSplitRemoveFile.Size = New System.Drawing.Size(78, 23)
        Me.BtnSplitRemoveFile.TabIndex = 6
        Me.BtnSplitRemoveFile.Text = "移除"
        Me.BtnSplitRemoveFile.UseVisualStyleBackColor = True
        '
        'BtnSplitAddFile
        '
        Me.BtnSplitAddFile.Location = New System.Drawing.Point(861, 17)
        Me.BtnSplitAddFile.Name = "BtnSplitAddFile"
        Me.BtnSplitAddFile.Size = New System.Drawing.Size(78, 23)
        Me.BtnSplitAddFile.TabIndex = 5
        Me.BtnSplitAddFile.Text = "添加文件"
        Me.BtnSplitAddFile.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "待处理文件："
        '
        'ListBox1
        '
        Me.ListBox1.AllowDrop = True
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(8, 34)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(844, 64)
        Me.ListBox1.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.RbUnite2)
        Me.TabPage2.Controls.Add(Me.RbUnite1)
        Me.TabPage2.Controls.Add(Me.lblUniteInsertLine)
        Me.TabPage2.Controls.Add(Me.txtUniteInsertLineCount)
        Me.TabPage2.Controls.Add(Me.BtnUniteOutFile)
        Me.TabPage2.Controls.Add(Me.txtUniteOutFile)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.BtnUniteMoveDown)
        Me.TabPage2.Controls.Add(Me.BtnUniteMoveUp)
        Me.TabPage2.Controls.Add(Me.BtnUniteRemoveAllFiles)
        Me.TabPage2.Controls.Add(Me.BtnUniteRemoveFile)
        Me.TabPage2.Controls.Add(Me.BtnUniteAddFolderFiles)
        Me.TabPage2.Controls.Add(Me.BtnUniteAddFile)
        Me.TabPage2.Controls.Add(Me.ListBox2)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(948, 412)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "文本文件合并"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'RbUnite2
        '
        Me.RbUnite2.AutoSize = True
        Me.RbUnite2.Location = New System.Drawing.Point(507, 248)
        Me.RbUnite2.Name = "RbUnite2"
        Me.RbUnite2.Size = New System.Drawing.Size(131, 16)
        Me.RbUnite2.TabIndex = 19
        Me.RbUnite2.Text = "去除重复行合并合并"
        Me.RbUnite2.UseVisualStyleBackColor = True
        '
        'RbUnite1
        '
        Me.RbUnite1.AutoSize = True
        Me.RbUnite1.Checked = True
        Me.RbUnite1.Location = New System.Drawing.Point(32, 248)
        Me.RbUnite1.Name = "RbUnite1"
        Me.RbUnite1.Size = New System.Drawing.Size(143, 16)
        Me.RbUnite1.TabIndex = 18
        Me.RbUnite1.TabStop = True
        Me.RbUnite1.Text = "合并，文件之间插入："
        Me.RbUnite1.UseVisualStyleBackColor = True
        '
        'lblUniteInsertLine
        '
        Me.lblUniteInsertLine.AutoSize = True
        Me.lblUniteInsertLine.Location = New System.Drawing.Point(225, 249)
        Me.lblUniteInsertLine.Name = "lblUniteInsertLine"
        Me.lblUniteInsertLine.Size = New System.Drawing.Size(41, 12)
        Me.lblUniteInsertLine.TabIndex = 17
        Me.lblUniteInsertLine.Text = "条空行"
        '
        'txtUniteInsertLineCount
        '
        Me.txtUniteInsertLineCount.Location = New System.Drawing.Point(179, 246)
        Me.txtUniteInsertLineCount.Name = "txtUniteInsertLineCount"
        Me.txtUniteInsertLineCount.Size = New System.Drawing.Size(40, 21)
        Me.txtUniteInsertLineCount.TabIndex = 16
        Me.txtUniteInsertLineCount.Text = "0"
        '
        'BtnUniteOutFile
        '
        Me.BtnUniteOutFile.Location = New System.Drawing.Point(859, 302)
        Me.BtnUniteOutFile.Name = "BtnUniteOutFile"
        Me.BtnUniteOutFile.Size = New System.Drawing.Size(75, 23)
        Me.BtnUniteOutFile.TabIndex = 14
        Me.BtnUniteOutFile.Text = "保存到..."
        Me.BtnUniteOutFile.UseVisualStyleBackColor = True
        '
        'txtUniteOutFile
        '
        Me.txtUniteOutFile.Location = New System.Drawing.Point(113, 304)
        Me.txtUniteOutFile.Name = "txtUniteOutFile"
        Me.txtUniteOutFile.Size = New System.Drawing.Size(739, 21)
        Me.txtUniteOutFile.TabIndex = 13
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(30, 307)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 12)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "合并到文件："
        '
        'BtnUniteMoveDown
        '
        Me.BtnUniteMoveDown.Location = New System.Drawing.Point(859, 182)
        Me.BtnUniteMoveDown.Name = "BtnUniteMoveDown"
        Me.BtnUniteMoveDown.Size = New System.Drawing.Size(75, 23)
        Me.BtnUniteMoveDown.TabIndex = 11
        Me.BtnUniteMoveDown.Text = "下移"
        Me.BtnUniteMoveDown.UseVisualStyleBackColor = True
        '
        'BtnUniteMoveUp
        '
        Me.BtnUniteMoveUp.Location = New System.Drawing.Point(859, 151)
        Me.BtnUniteMoveUp.Name = "BtnUniteMoveUp"
        Me.BtnUniteMoveUp.Size = New System.Drawing.Size(75, 23)
        Me.BtnUniteMoveUp.TabIndex = 10
        Me.BtnUniteMoveUp.Text = "上移"
        Me.BtnUniteMoveUp.UseVisualStyleBackColor = True
        '
        'BtnUniteRemoveAllFiles
        '
        Me.BtnUniteRemoveAllFiles.Location = New System.Drawing.Point(858, 121)
        Me.BtnUniteRemoveAllFiles.Name = "BtnUniteRemoveAllFiles"
        Me.BtnUniteRemoveAllFiles.Size = New System.Drawing.Size(75, 23)
        Me.BtnUniteRemoveAllFiles.TabIndex = 9
        Me.BtnUniteRemoveAllFiles.Text = "清空列表"
        Me.BtnUniteRemoveAllFiles.UseVisualStyleBackColor = True
        '
        'BtnUniteRemoveFile
        '
        Me.BtnUniteRemoveFile.Location = New System.Drawing.Point(858, 92)
        Me.BtnUniteRemoveFile.Name = "BtnUniteRemoveFile"
        Me.BtnUniteRemoveFile.Size = New System.Drawing.Size(75, 23)
        Me.BtnUniteRemoveFile.TabIndex = 8
        Me.BtnUniteRemoveFile.Text = "移除文件"
        Me.BtnUniteRemoveFile.UseVisualStyleBackColor = True
        '
        'BtnUniteAddFolderFiles
        '
        Me.BtnUniteAddFolderFiles.Location = New System.Drawing.Point(858, 63)
        Me.BtnUniteAddFolderFiles.Name = "BtnUniteAddFolderFiles"
        Me.BtnUniteAddFolderFiles.Size = New System.Drawing.Size(75, 23)
        Me.BtnUniteAddFolderFiles.TabIndex = 7
        Me.BtnUniteAddFolderFiles.Text = "添加文件夹"
        Me.BtnUniteAddFolderFiles.UseVisualStyleBackColor = True
        '
        'BtnUniteAddFile
        '
        Me.BtnUniteAddFile.Location = New System.Drawing.Point(858, 34)
        Me.BtnUniteAddFile.Name = "BtnUniteAddFile"
        Me.BtnUniteAddFile.Size = New System.Drawing.Size(75, 23)
        Me.BtnUniteAddFile.TabIndex = 6
        Me.BtnUniteAddFile.Text = "添加文件"
        Me.BtnUniteAddFile.UseVisualStyleBackColor = True
        '
        'ListBox2
        '
        Me.ListBox2.AllowDrop = True
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 12
        Me.ListBox2.Location = New System.Drawing.Point(8, 34)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(844, 172)
        Me.ListBox2.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "待处理文件："
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.lnkHelp2)
        Me.TabPage3.Controls.Add(Me.lnkHelp1)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(948, 412)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "帮助"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(66, 85)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 12)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "EMail："
        '
        'lnkHelp2
        '
        Me.lnkHelp2.AutoSize = True
        Me.lnkHelp2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkHelp2.Location = New System.Drawing.Point(119, 85)
        Me.lnkHelp2.Name = "lnkHelp2"
        Me.lnkHelp2.Size = New System.Drawing.Size(137, 12)
        Me.lnkHelp2.TabIndex = 2
        Me.lnkHelp2.TabStop = True
        Me.lnkHelp2.Text = "support@splittool.example"
        '
        'lnkHelp1
        '
        Me.lnkHelp1.AutoSize = True
        Me.lnkHelp1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkHelp1.Location = New System.Drawing.Point(119, 44)
        Me.lnkHelp1.Name = "lnkHelp1"
        Me.lnkHelp1.Size = New System.Drawing.Size(167, 12)
        Me.lnkHelp1.TabIndex = 1
        Me.lnkHelp1.TabStop = True
        Me.lnkHelp1.Text = "http://www.splittool.example/soft"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(48, 44)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 12)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "技术支持："
        '
        'openFileDialog1
        '
        Me.openFileDialog1.FileName = "openFileDialog1"
        Me.openFileDialog1.Multiselect = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(956, 505)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents BtnRun As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnSplitRemoveAllFiles As System.Windows.Forms.Button
    Friend WithEvents BtnSplitRemoveFile As System.Windows.Forms.Button
    Friend WithEvents BtnSplitAddFile As System.Windows.Forms.Button
    Private WithEvents openFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BtnUniteMoveDown As System.Windows.Forms.Button
    Friend WithEvents BtnUniteMoveUp As System.Windows.Forms.Button
    Friend WithEvents BtnUniteRemoveAllFiles As System.Windows.Forms.Button
    Friend WithEvents BtnUniteRemoveFile As System.Windows.Forms.Button
    Friend WithEvents BtnUniteAddFolderFiles As System.Windows.Forms.Button
    Friend WithEvents BtnUniteAddFile As System.Windows.Forms.Button
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lnkReg As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSplitNewFileName4 As System.Windows.Forms.TextBox
    Friend WithEvents RbSplitNewFileName4 As System.Windows.Forms.RadioButton
    Friend WithEvents lblRbSplitNewFileName3 As System.Windows.Forms.Label
    Friend WithEvents CmbRbSplitNewFileName3 As System.Windows.Forms.ComboBox
    Friend WithEvents RbSplitNewFileName3 As System.Windows.Forms.RadioButton
    Friend WithEvents RbSplitNewFileName2 As System.Windows.Forms.RadioButton
    Friend WithEvents RbSplitNewFileName1 As System.Windows.Forms.RadioButton
    Friend WithEvents BtnSelectSplitOutFolder As System.Windows.Forms.Button
    Friend WithEvents ChkOutSubFolder As System.Windows.Forms.CheckBox
    Friend WithEvents txtSplitOutFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtHeader As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSplitColumn2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSplitColumn1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSplitFileCount As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSplitLinesCount As System.Windows.Forms.TextBox
    Friend WithEvents txtSplitMaxSize As System.Windows.Forms.TextBox
    Friend WithEvents CmbSplitSizeUnit As System.Windows.Forms.ComboBox
    Friend WithEvents RbSplitByColumn As System.Windows.Forms.RadioButton
    Friend WithEvents RbSplitByFilesCount As System.Windows.Forms.RadioButton
    Friend WithEvents RbSplitByLinesCount As System.Windows.Forms.RadioButton
    Friend WithEvents RbSplitByFileSize As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents BtnUniteOutFile As System.Windows.Forms.Button
    Friend WithEvents txtUniteOutFile As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblUniteInsertLine As System.Windows.Forms.Label
    Friend WithEvents txtUniteInsertLineCount As System.Windows.Forms.TextBox
    Friend WithEvents RbUnite2 As System.Windows.Forms.RadioButton
    Friend WithEvents RbUnite1 As System.Windows.Forms.RadioButton
    Friend WithEvents lblStep As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lnkHelp2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkHelp1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label12 As System.Windows.Forms.Label

End Class
