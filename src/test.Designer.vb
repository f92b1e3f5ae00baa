<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class test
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
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.groupBox6 = New System.Windows.Forms.GroupBox()
        Me.txtSendID_s = New System.Windows.Forms.TextBox()
        Me.cmbSendLen = New System.Windows.Forms.ComboBox()
        Me.txtSendDat_s = New System.Windows.Forms.TextBox()
        Me.chkBRS = New System.Windows.Forms.CheckBox()
        Me.chbCanFD = New System.Windows.Forms.CheckBox()
        Me.chbRemote = New System.Windows.Forms.CheckBox()
        Me.chbExtended = New System.Windows.Forms.CheckBox()
        Me.label11 = New System.Windows.Forms.Label()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.label12 = New System.Windows.Forms.Label()
        Me.label13 = New System.Windows.Forms.Label()
        Me.groupBox4 = New System.Windows.Forms.GroupBox()
        Me.lbxInfo = New System.Windows.Forms.ListBox()
        Me.btnInfoClear = New System.Windows.Forms.Button()
        Me.groupBox5 = New System.Windows.Forms.GroupBox()
        Me.lbxRec = New System.Windows.Forms.ListBox()
        Me.btnMsgClear = New System.Windows.Forms.Button()
        Me.tmrDisplay = New System.Windows.Forms.Timer(Me.components)
        Me.label1 = New System.Windows.Forms.Label()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.CB_CANindex = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.cmbBauteData = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbBaute = New System.Windows.Forms.ComboBox()
        Me.btnInit = New System.Windows.Forms.Button()
        Me.tmrRead = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.groupBox6.SuspendLayout()
        Me.groupBox4.SuspendLayout()
        Me.groupBox5.SuspendLayout()
        Me.groupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(12, 158)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(760, 448)
        Me.TabControl1.TabIndex = 61
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.groupBox6)
        Me.TabPage1.Controls.Add(Me.groupBox4)
        Me.TabPage1.Controls.Add(Me.groupBox5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(752, 422)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "CAN1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'groupBox6
        '
        Me.groupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.groupBox6.Controls.Add(Me.txtSendID_s)
        Me.groupBox6.Controls.Add(Me.cmbSendLen)
        Me.groupBox6.Controls.Add(Me.txtSendDat_s)
        Me.groupBox6.Controls.Add(Me.chkBRS)
        Me.groupBox6.Controls.Add(Me.chbCanFD)
        Me.groupBox6.Controls.Add(Me.chbRemote)
        Me.groupBox6.Controls.Add(Me.chbExtended)
        Me.groupBox6.Controls.Add(Me.label11)
        Me.groupBox6.Controls.Add(Me.btnWrite)
        Me.groupBox6.Controls.Add(Me.label12)
        Me.groupBox6.Controls.Add(Me.label13)
        Me.groupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.groupBox6.Location = New System.Drawing.Point(16, 6)
        Me.groupBox6.Name = "groupBox6"
        Me.groupBox6.Size = New System.Drawing.Size(670, 109)
        Me.groupBox6.TabIndex = 56
        Me.groupBox6.TabStop = False
        Me.groupBox6.Text = "Write Messages"
        '
        'txtSendID_s
        '
        Me.txtSendID_s.Location = New System.Drawing.Point(9, 35)
        Me.txtSendID_s.Name = "txtSendID_s"
        Me.txtSendID_s.Size = New System.Drawing.Size(63, 21)
        Me.txtSendID_s.TabIndex = 41
        Me.txtSendID_s.Text = "00000000"
        '
        'cmbSendLen
        '
        Me.cmbSendLen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSendLen.FormattingEnabled = True
        Me.cmbSendLen.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "12", "16", "20", "24", "32", "48", "64"})
        Me.cmbSendLen.Location = New System.Drawing.Point(247, 36)
        Me.cmbSendLen.Name = "cmbSendLen"
        Me.cmbSendLen.Size = New System.Drawing.Size(40, 20)
        Me.cmbSendLen.TabIndex = 40
        '
        'txtSendDat_s
        '
        Me.txtSendDat_s.Location = New System.Drawing.Point(311, 32)
        Me.txtSendDat_s.Multiline = True
        Me.txtSendDat_s.Name = "txtSendDat_s"
        Me.txtSendDat_s.Size = New System.Drawing.Size(282, 71)
        Me.txtSendDat_s.TabIndex = 39
        Me.txtSendDat_s.Text = "00 01 02 03 04 05 06 07"
        '
        'chkBRS
        '
        Me.chkBRS.AutoSize = True
        Me.chkBRS.Location = New System.Drawing.Point(111, 36)
        Me.chkBRS.Name = "chkBRS"
        Me.chkBRS.Size = New System.Drawing.Size(114, 16)
        Me.chkBRS.TabIndex = 38
        Me.chkBRS.Text = "Bit Rate Switch"
        Me.chkBRS.UseVisualStyleBackColor = True
        '
        'chbCanFD
        '
        Me.chbCanFD.AutoSize = True
        Me.chbCanFD.Location = New System.Drawing.Point(111, 14)
        Me.chbCanFD.Name = "chbCanFD"
        Me.chbCanFD.Size = New System.Drawing.Size(60, 16)
        Me.chbCanFD.TabIndex = 37
        Me.chbCanFD.Text = "CAN FD"
        Me.chbCanFD.UseVisualStyleBackColor = True
        '
        'chbRemote
        '
        Me.chbRemote.Cursor = System.Windows.Forms.Cursors.Default
        Me.chbRemote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbRemote.Location = New System.Drawing.Point(111, 81)
        Me.chbRemote.Name = "chbRemote"
        Me.chbRemote.Size = New System.Drawing.Size(44, 22)
        Me.chbRemote.TabIndex = 33
        Me.chbRemote.Text = "RTR"
        '
        'chbExtended
        '
        Me.chbExtended.Cursor = System.Windows.Forms.Cursors.Default
        Me.chbExtended.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chbExtended.Location = New System.Drawing.Point(111, 57)
        Me.chbExtended.Name = "chbExtended"
        Me.chbExtended.Size = New System.Drawing.Size(80, 22)
        Me.chbExtended.TabIndex = 34
        Me.chbExtended.Text = "Extended"
        '
        'label11
        '
        Me.label11.AutoSize = True
        Me.label11.Location = New System.Drawing.Point(309, 17)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(83, 12)
        Me.label11.TabIndex = 32
        Me.label11.Text = "Data (0..64):"
        '
        'btnWrite
        '
        Me.btnWrite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnWrite.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnWrite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnWrite.Location = New System.Drawing.Point(599, 29)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(65, 21)
        Me.btnWrite.TabIndex = 36
        Me.btnWrite.Text = "Send"
        '
        'label12
        '
        Me.label12.AutoSize = True
        Me.label12.Location = New System.Drawing.Point(245, 16)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(47, 12)
        Me.label12.TabIndex = 31
        Me.label12.Text = "Length:"
        '
        'label13
        '
        Me.label13.AutoSize = True
        Me.label13.Location = New System.Drawing.Point(7, 16)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(59, 12)
        Me.label13.TabIndex = 30
        Me.label13.Text = "ID (Hex):"
        '
        'groupBox4
        '
        Me.groupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.groupBox4.Controls.Add(Me.lbxInfo)
        Me.groupBox4.Controls.Add(Me.btnInfoClear)
        Me.groupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.groupBox4.Location = New System.Drawing.Point(16, 257)
        Me.groupBox4.Name = "groupBox4"
        Me.groupBox4.Size = New System.Drawing.Size(670, 125)
        Me.groupBox4.TabIndex = 57
        Me.groupBox4.TabStop = False
        Me.groupBox4.Text = "Information"
        '
        'lbxInfo
        '
        Me.lbxInfo.FormattingEnabled = True
        Me.lbxInfo.ItemHeight = 12
        Me.lbxInfo.Location = New System.Drawing.Point(9, 19)
        Me.lbxInfo.Name = "lbxInfo"
        Me.lbxInfo.ScrollAlwaysVisible = True
        Me.lbxInfo.Size = New System.Drawing.Size(558, 100)
        Me.lbxInfo.TabIndex = 56
        '
        'btnInfoClear
        '
        Me.btnInfoClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInfoClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnInfoClear.Location = New System.Drawing.Point(573, 20)
        Me.btnInfoClear.Name = "btnInfoClear"
        Me.btnInfoClear.Size = New System.Drawing.Size(65, 21)
        Me.btnInfoClear.TabIndex = 52
        Me.btnInfoClear.Text = "Clear"
        Me.btnInfoClear.UseVisualStyleBackColor = True
        '
        'groupBox5
        '
        Me.groupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.groupBox5.Controls.Add(Me.lbxRec)
        Me.groupBox5.Controls.Add(Me.btnMsgClear)
        Me.groupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.groupBox5.Location = New System.Drawing.Point(16, 121)
        Me.groupBox5.Name = "groupBox5"
        Me.groupBox5.Size = New System.Drawing.Size(670, 129)
        Me.groupBox5.TabIndex = 58
        Me.groupBox5.TabStop = False
        Me.groupBox5.Text = " Messages Reading "
        '
        'lbxRec
        '
        Me.lbxRec.FormattingEnabled = True
        Me.lbxRec.ItemHeight = 12
        Me.lbxRec.Location = New System.Drawing.Point(9, 20)
        Me.lbxRec.Name = "lbxRec"
        Me.lbxRec.ScrollAlwaysVisible = True
        Me.lbxRec.Size = New System.Drawing.Size(558, 100)
        Me.lbxRec.TabIndex = 57
        '
        'btnMsgClear
        '
        Me.btnMsgClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMsgClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMsgClear.Location = New System.Drawing.Point(569, 30)
        Me.btnMsgClear.Name = "btnMsgClear"
        Me.btnMsgClear.Size = New System.Drawing.Size(65, 21)
        Me.btnMsgClear.TabIndex = 50
        Me.btnMsgClear.Text = "Clear"
        Me.btnMsgClear.UseVisualStyleBackColor = True
        '
        'tmrDisplay
        '
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(15, 61)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(71, 12)
        Me.label1.TabIndex = 40
        Me.label1.Text = "CAN1 波特率"
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.CB_CANindex)
        Me.groupBox1.Controls.Add(Me.Label3)
        Me.groupBox1.Controls.Add(Me.Label7)
        Me.groupBox1.Controls.Add(Me.Label35)
        Me.groupBox1.Controls.Add(Me.cmbBauteData)
        Me.groupBox1.Controls.Add(Me.Label6)
        Me.groupBox1.Controls.Add(Me.cmbBaute)
        Me.groupBox1.Controls.Add(Me.label1)
        Me.groupBox1.Controls.Add(Me.btnInit)
        Me.groupBox1.Location = New System.Drawing.Point(12, 12)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(667, 123)
        Me.groupBox1.TabIndex = 60
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "Set Baud"
        '
        'CB_CANindex
        '
        Me.CB_CANindex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_CANindex.FormattingEnabled = True
        Me.CB_CANindex.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8"})
        Me.CB_CANindex.Location = New System.Drawing.Point(92, 20)
        Me.CB_CANindex.Name = "CB_CANindex"
        Me.CB_CANindex.Size = New System.Drawing.Size(97, 20)
        Me.CB_CANindex.TabIndex = 51
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "设备索引号"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 98)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 12)
        Me.Label7.TabIndex = 49
        Me.Label7.Text = "CAN1 数据波特率"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(217, 98)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(11, 12)
        Me.Label35.TabIndex = 48
        Me.Label35.Text = "K"
        '
        'cmbBauteData
        '
        Me.cmbBauteData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBauteData.FormattingEnabled = True
        Me.cmbBauteData.Items.AddRange(New Object() {"5000", "4000", "2000", "1000", "800", "500", "400", "200", "125", "100", "80", "62.5", "50", "40", "20", "10", "5", "自定义"})
        Me.cmbBauteData.Location = New System.Drawing.Point(114, 95)
        Me.cmbBauteData.Name = "cmbBauteData"
        Me.cmbBauteData.Size = New System.Drawing.Size(97, 20)
        Me.cmbBauteData.TabIndex = 47
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(194, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(11, 12)
        Me.Label6.TabIndex = 46
        Me.Label6.Text = "K"
        '
        'cmbBaute
        '
        Me.cmbBaute.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBaute.FormattingEnabled = True
        Me.cmbBaute.Items.AddRange(New Object() {"1000", "800", "500", "400", "250", "200", "125", "100", "80", "50", "40", "20", "10", "5", "自定义"})
        Me.cmbBaute.Location = New System.Drawing.Point(92, 58)
        Me.cmbBaute.Name = "cmbBaute"
        Me.cmbBaute.Size = New System.Drawing.Size(97, 20)
        Me.cmbBaute.TabIndex = 45
        '
        'btnInit
        '
        Me.btnInit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnInit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnInit.Location = New System.Drawing.Point(274, 61)
        Me.btnInit.Name = "btnInit"
        Me.btnInit.Size = New System.Drawing.Size(65, 21)
        Me.btnInit.TabIndex = 37
        Me.btnInit.Text = "打开设备"
        '
        'tmrRead
        '
        Me.tmrRead.Enabled = True
        Me.tmrRead.Interval = 20
        '
        'test
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(810, 607)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.groupBox1)
        Me.Name = "test"
        Me.Text = "usbcan fd test"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.groupBox6.ResumeLayout(False)
        Me.groupBox6.PerformLayout()
        Me.groupBox4.ResumeLayout(False)
        Me.groupBox5.ResumeLayout(False)
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents groupBox6 As System.Windows.Forms.GroupBox
    Private WithEvents chbExtended As System.Windows.Forms.CheckBox
    Private WithEvents label11 As System.Windows.Forms.Label
    Private WithEvents btnWrite As System.Windows.Forms.Button
    Private WithEvents label12 As System.Windows.Forms.Label
    Private WithEvents label13 As System.Windows.Forms.Label
    Private WithEvents groupBox4 As System.Windows.Forms.GroupBox
    Private WithEvents lbxInfo As System.Windows.Forms.ListBox
    Private WithEvents btnInfoClear As System.Windows.Forms.Button
    Private WithEvents groupBox5 As System.Windows.Forms.GroupBox
    Private WithEvents lbxRec As System.Windows.Forms.ListBox
    Private WithEvents btnMsgClear As System.Windows.Forms.Button
    Private WithEvents tmrDisplay As System.Windows.Forms.Timer
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents btnInit As System.Windows.Forms.Button
    Private WithEvents tmrRead As System.Windows.Forms.Timer
    Private WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents cmbBauteData As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbBaute As System.Windows.Forms.ComboBox
    Friend WithEvents txtSendDat_s As System.Windows.Forms.TextBox
    Friend WithEvents chkBRS As System.Windows.Forms.CheckBox
    Friend WithEvents chbCanFD As System.Windows.Forms.CheckBox
    Private WithEvents chbRemote As System.Windows.Forms.CheckBox
    Friend WithEvents cmbSendLen As System.Windows.Forms.ComboBox
    Friend WithEvents txtSendID_s As System.Windows.Forms.TextBox
    Friend WithEvents CB_CANindex As System.Windows.Forms.ComboBox
    Private WithEvents Label3 As System.Windows.Forms.Label

End Class
