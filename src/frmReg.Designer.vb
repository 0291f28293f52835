<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReg))
        Me.BtnRegister = New System.Windows.Forms.Button()
        Me.txtRegCode = New System.Windows.Forms.TextBox()
        Me.label4 = New System.Windows.Forms.Label()
        Me.linkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.linkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.label3 = New System.Windows.Forms.Label()
        Me.btnCopySerial = New System.Windows.Forms.Button()
        Me.textBox1 = New System.Windows.Forms.TextBox()
        Me.txtSerial = New System.Windows.Forms.TextBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.groupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnRegister
        '
        Me.BtnRegister.Location = New System.Drawing.Point(388, 157)
        Me.BtnRegister.Name = "BtnRegister"
        Me.BtnRegister.Size = New System.Drawing.Size(76, 23)
        Me.BtnRegister.TabIndex = 8
        Me.BtnRegister.Text = "注册"
        Me.BtnRegister.UseVisualStyleBackColor = True
        '
        'txtRegCode
        '
        Me.txtRegCode.Location = New System.Drawing.Point(39, 158)
        Me.txtRegCode.Name = "txtRegCode"
        Me.txtRegCode.Size = New System.Drawing.Size(333, 21)
        Me.txtRegCode.TabIndex = 0
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(13, 138)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(173, 12)
        Me.label4.TabIndex = 6
        Me.label4.Text = "输入取得的注册码，完成注册："
        '
        'linkLabel2
        '
        Me.linkLabel2.AutoSize = True
        Me.linkLabel2.Location = New System.Drawing.Point(264, 102)
        Me.linkLabel2.Name = "linkLabel2"
        Me.linkLabel2.Size = New System.Drawing.Size(149, 12)
        Me.linkLabel2.TabIndex = 5
        Me.linkLabel2.TabStop = True
        Me.linkLabel2.Text = "联系软件开发者获取注册码"
        '
        'linkLabel1
        '
        Me.linkLabel1.AutoSize = True
        Me.linkLabel1.Location = New System.Drawing.Point(36, 102)
        Me.linkLabel1.Name = "linkLabel1"
        Me.linkLabel1.Size = New System.Drawing.Size(89, 12)
        Me.linkLabel1.TabIndex = 4
        Me.linkLabel1.TabStop = True
        Me.linkLabel1.Text = "天空云软件商城"
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(10, 72)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(233, 12)
        Me.label3.TabIndex = 3
        Me.label3.Text = "复制序列号后通过下面的网址取得注册码："
        '
        'btnCopySerial
        '
        Me.btnCopySerial.Location = New System.Drawing.Point(389, 25)
        Me.btnCopySerial.Name = "btnCopySerial"
        Me.btnCopySerial.Size = New System.Drawing.Size(75, 23)
        Me.btnCopySerial.TabIndex = 1
        Me.btnCopySerial.Text = "复制"
        Me.btnCopySerial.UseVisualStyleBackColor = True
        '
        'textBox1
        '
        Me.textBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.textBox1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.textBox1.Location = New System.Drawing.Point(6, 6)
        Me.textBox1.Multiline = True
        Me.textBox1.Name = "textBox1"
        Me.textBox1.ReadOnly = True
        Me.textBox1.Size = New System.Drawing.Size(464, 93)
        Me.textBox1.TabIndex = 203
        Me.textBox1.TabStop = False
        Me.textBox1.Text = "    这是一款共享软件。 这意味着，您的支持将使软件的开发者获得生存和继续对软件改进发展的基本条件。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    注册后，将成为本软件的正式合法用户，可长期无任何使用限" &
    "制的拥有、使用本软件，并获得服务：我们提供包括电子邮件技术支持服务，并免费升级软件到未来更新版本。"
        '
        'txtSerial
        '
        Me.txtSerial.Location = New System.Drawing.Point(157, 26)
        Me.txtSerial.Name = "txtSerial"
        Me.txtSerial.ReadOnly = True
        Me.txtSerial.Size = New System.Drawing.Size(215, 21)
        Me.txtSerial.TabIndex = 1
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(10, 34)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(113, 12)
        Me.label1.TabIndex = 2
        Me.label1.Text = "序列号（机器码）："
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.BtnRegister)
        Me.groupBox1.Controls.Add(Me.txtRegCode)
        Me.groupBox1.Controls.Add(Me.label4)
        Me.groupBox1.Controls.Add(Me.linkLabel2)
        Me.groupBox1.Controls.Add(Me.linkLabel1)
        Me.groupBox1.Controls.Add(Me.label3)
        Me.groupBox1.Controls.Add(Me.btnCopySerial)
        Me.groupBox1.Controls.Add(Me.txtSerial)
        Me.groupBox1.Controls.Add(Me.label1)
        Me.groupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.groupBox1.Location = New System.Drawing.Point(6, 136)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(464, 201)
        Me.groupBox1.TabIndex = 201
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "注册方法"
        '
        'label2
        '
        Me.label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.label2.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label2.ForeColor = System.Drawing.Color.MediumBlue
        Me.label2.Location = New System.Drawing.Point(6, 99)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(464, 27)
        Me.label2.TabIndex = 204
        Me.label2.Text = "注册版本将不会出现此提示消息。"
        Me.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmReg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(476, 343)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.textBox1)
        Me.Controls.Add(Me.groupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReg"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmReg"
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents BtnRegister As System.Windows.Forms.Button
    Private WithEvents txtRegCode As System.Windows.Forms.TextBox
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents linkLabel2 As System.Windows.Forms.LinkLabel
    Private WithEvents linkLabel1 As System.Windows.Forms.LinkLabel
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents btnCopySerial As System.Windows.Forms.Button
    Private WithEvents textBox1 As System.Windows.Forms.TextBox
    Private WithEvents txtSerial As System.Windows.Forms.TextBox
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents label2 As System.Windows.Forms.Label
End Class
