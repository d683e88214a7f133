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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.But_dkck = New System.Windows.Forms.Button()
        Me.Lab_dkh = New System.Windows.Forms.Label()
        Me.Cmb_comm = New System.Windows.Forms.ComboBox()
        Me.But_sjjc = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.But_sjxf = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.RB_xbxz = New System.Windows.Forms.RadioButton()
        Me.But_xztz = New System.Windows.Forms.Button()
        Me.RB_sbsj = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ChB_cccx = New System.Windows.Forms.CheckBox()
        Me.ChB_qpcq = New System.Windows.Forms.CheckBox()
        Me.ChB_ccsb = New System.Windows.Forms.CheckBox()
        Me.ChB_ccdw = New System.Windows.Forms.CheckBox()
        Me.But_sdxz = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Lab_xyh = New System.Windows.Forms.Label()
        Me.Lab_wjdx = New System.Windows.Forms.Label()
        Me.Lab_wjm = New System.Windows.Forms.Label()
        Me.Rtb_wjnr = New System.Windows.Forms.RichTextBox()
        Me.Txb_xxck = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.But_dkwj = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.But_ljdk = New System.Windows.Forms.Button()
        Me.Lab_yc = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SerialPort2 = New System.IO.Ports.SerialPort(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Lab_xgsj = New System.Windows.Forms.Label()
        Me.Lab_xpxh = New System.Windows.Forms.Label()
        Me.Lab_zbxh = New System.Windows.Forms.Label()
        Me.Lab_fxxh = New System.Windows.Forms.Label()
        Me.Lab_zxxh = New System.Windows.Forms.Label()
        Me.Lab_cjmc = New System.Windows.Forms.Label()
        Me.Lab_jqlx = New System.Windows.Forms.Label()
        Me.Lab_jqxh = New System.Windows.Forms.Label()
        Me.Lab_rjdm = New System.Windows.Forms.Label()
        Me.Lab_wxxh = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Txt_sbxx = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.中融首页ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.新闻中心ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.产品中心ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.服务中心ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.文件下载ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.联系我们ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.驱动程序ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PL2303驱动ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CH340驱动ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.升级辅助工具ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.升级软件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.升级指导手册ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.MSComm1 = New AxMSCommLib.AxMSComm()
        Me.GroupBox7.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.MSComm1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'But_dkck
        '
        Me.But_dkck.Enabled = False
        Me.But_dkck.Location = New System.Drawing.Point(29, 288)
        Me.But_dkck.Name = "But_dkck"
        Me.But_dkck.Size = New System.Drawing.Size(75, 26)
        Me.But_dkck.TabIndex = 37
        Me.But_dkck.Text = "打开串口"
        Me.But_dkck.UseVisualStyleBackColor = True
        Me.But_dkck.Visible = False
        '
        'Lab_dkh
        '
        Me.Lab_dkh.AutoSize = True
        Me.Lab_dkh.Location = New System.Drawing.Point(9, 25)
        Me.Lab_dkh.Name = "Lab_dkh"
        Me.Lab_dkh.Size = New System.Drawing.Size(65, 12)
        Me.Lab_dkh.TabIndex = 32
        Me.Lab_dkh.Text = "选择端口："
        '
        'Cmb_comm
        '
        Me.Cmb_comm.FormattingEnabled = True
        Me.Cmb_comm.Location = New System.Drawing.Point(10, 44)
        Me.Cmb_comm.Name = "Cmb_comm"
        Me.Cmb_comm.Size = New System.Drawing.Size(86, 20)
        Me.Cmb_comm.TabIndex = 31
        Me.Cmb_comm.Text = "通信口"
        '
        'But_sjjc
        '
        Me.But_sjjc.Enabled = False
        Me.But_sjjc.Location = New System.Drawing.Point(19, 191)
        Me.But_sjjc.Name = "But_sjjc"
        Me.But_sjjc.Size = New System.Drawing.Size(109, 39)
        Me.But_sjjc.TabIndex = 41
        Me.But_sjjc.Text = "升级辅助工具"
        Me.But_sjjc.UseVisualStyleBackColor = True
        Me.But_sjjc.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.TextBox6)
        Me.GroupBox7.Controls.Add(Me.TextBox3)
        Me.GroupBox7.Controls.Add(Me.TextBox2)
        Me.GroupBox7.Controls.Add(Me.TextBox1)
        Me.GroupBox7.Controls.Add(Me.TextBox5)
        Me.GroupBox7.Controls.Add(Me.TextBox4)
        Me.GroupBox7.Controls.Add(Me.But_sjxf)
        Me.GroupBox7.Controls.Add(Me.Button2)
        Me.GroupBox7.Controls.Add(Me.But_dkck)
        Me.GroupBox7.Controls.Add(Me.But_sjjc)
        Me.GroupBox7.Controls.Add(Me.RB_xbxz)
        Me.GroupBox7.Controls.Add(Me.But_xztz)
        Me.GroupBox7.Controls.Add(Me.RB_sbsj)
        Me.GroupBox7.Location = New System.Drawing.Point(494, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(154, 334)
        Me.GroupBox7.TabIndex = 34
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "升级失败修复栏"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(18, 172)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(100, 21)
        Me.TextBox6.TabIndex = 56
        Me.TextBox6.Text = "9999"
        Me.TextBox6.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(18, 156)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(100, 21)
        Me.TextBox3.TabIndex = 55
        Me.TextBox3.Text = "0"
        Me.TextBox3.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(20, 268)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 21)
        Me.TextBox2.TabIndex = 54
        Me.TextBox2.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(19, 246)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 21)
        Me.TextBox1.TabIndex = 53
        Me.TextBox1.Visible = False
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(21, 222)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(100, 21)
        Me.TextBox5.TabIndex = 52
        Me.TextBox5.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(19, 199)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(100, 21)
        Me.TextBox4.TabIndex = 51
        Me.TextBox4.Visible = False
        '
        'But_sjxf
        '
        Me.But_sjxf.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.But_sjxf.Enabled = False
        Me.But_sjxf.Location = New System.Drawing.Point(19, 155)
        Me.But_sjxf.Name = "But_sjxf"
        Me.But_sjxf.Size = New System.Drawing.Size(119, 38)
        Me.But_sjxf.TabIndex = 50
        Me.But_sjxf.Text = "强制升级修复"
        Me.But_sjxf.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Location = New System.Drawing.Point(18, 35)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(117, 38)
        Me.Button2.TabIndex = 49
        Me.Button2.Text = "升级失败帮助"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'RB_xbxz
        '
        Me.RB_xbxz.AutoSize = True
        Me.RB_xbxz.BackColor = System.Drawing.Color.Gold
        Me.RB_xbxz.Location = New System.Drawing.Point(23, 125)
        Me.RB_xbxz.Name = "RB_xbxz"
        Me.RB_xbxz.Size = New System.Drawing.Size(95, 16)
        Me.RB_xbxz.TabIndex = 48
        Me.RB_xbxz.Text = "升级失败选定"
        Me.RB_xbxz.UseVisualStyleBackColor = False
        '
        'But_xztz
        '
        Me.But_xztz.Enabled = False
        Me.But_xztz.Location = New System.Drawing.Point(20, 193)
        Me.But_xztz.Name = "But_xztz"
        Me.But_xztz.Size = New System.Drawing.Size(108, 54)
        Me.But_xztz.TabIndex = 1
        Me.But_xztz.Text = "升级失败修复"
        Me.But_xztz.UseVisualStyleBackColor = True
        Me.But_xztz.Visible = False
        '
        'RB_sbsj
        '
        Me.RB_sbsj.AutoSize = True
        Me.RB_sbsj.BackColor = System.Drawing.Color.Gold
        Me.RB_sbsj.Checked = True
        Me.RB_sbsj.Location = New System.Drawing.Point(23, 95)
        Me.RB_sbsj.Name = "RB_sbsj"
        Me.RB_sbsj.Size = New System.Drawing.Size(95, 16)
        Me.RB_sbsj.TabIndex = 36
        Me.RB_sbsj.TabStop = True
        Me.RB_sbsj.Text = "正常升级选定"
        Me.RB_sbsj.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.ChB_cccx)
        Me.Panel3.Controls.Add(Me.ChB_qpcq)
        Me.Panel3.Controls.Add(Me.ChB_ccsb)
        Me.Panel3.Location = New System.Drawing.Point(495, 545)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(125, 92)
        Me.Panel3.TabIndex = 49
        '
        'ChB_cccx
        '
        Me.ChB_cccx.AutoSize = True
        Me.ChB_cccx.Checked = True
        Me.ChB_cccx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChB_cccx.Enabled = False
        Me.ChB_cccx.Location = New System.Drawing.Point(7, 30)
        Me.ChB_cccx.Name = "ChB_cccx"
        Me.ChB_cccx.Size = New System.Drawing.Size(84, 16)
        Me.ChB_cccx.TabIndex = 21
        Me.ChB_cccx.Text = "擦除程序区"
        Me.ChB_cccx.UseVisualStyleBackColor = True
        Me.ChB_cccx.Visible = False
        '
        'ChB_qpcq
        '
        Me.ChB_qpcq.AutoSize = True
        Me.ChB_qpcq.Enabled = False
        Me.ChB_qpcq.Location = New System.Drawing.Point(6, 8)
        Me.ChB_qpcq.Name = "ChB_qpcq"
        Me.ChB_qpcq.Size = New System.Drawing.Size(96, 16)
        Me.ChB_qpcq.TabIndex = 20
        Me.ChB_qpcq.Text = "全片数据擦除"
        Me.ChB_qpcq.UseVisualStyleBackColor = True
        Me.ChB_qpcq.Visible = False
        '
        'ChB_ccsb
        '
        Me.ChB_ccsb.AutoSize = True
        Me.ChB_ccsb.Checked = True
        Me.ChB_ccsb.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChB_ccsb.Enabled = False
        Me.ChB_ccsb.Location = New System.Drawing.Point(7, 52)
        Me.ChB_ccsb.Name = "ChB_ccsb"
        Me.ChB_ccsb.Size = New System.Drawing.Size(96, 16)
        Me.ChB_ccsb.TabIndex = 18
        Me.ChB_ccsb.Text = "擦除设备数据"
        Me.ChB_ccsb.UseVisualStyleBackColor = True
        Me.ChB_ccsb.Visible = False
        '
        'ChB_ccdw
        '
        Me.ChB_ccdw.AutoSize = True
        Me.ChB_ccdw.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ChB_ccdw.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ChB_ccdw.Location = New System.Drawing.Point(284, 21)
        Me.ChB_ccdw.Name = "ChB_ccdw"
        Me.ChB_ccdw.Size = New System.Drawing.Size(138, 18)
        Me.ChB_ccdw.TabIndex = 17
        Me.ChB_ccdw.Text = "更新内部参数设置"
        Me.ChB_ccdw.UseVisualStyleBackColor = False
        '
        'But_sdxz
        '
        Me.But_sdxz.AutoSize = True
        Me.But_sdxz.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.But_sdxz.Enabled = False
        Me.But_sdxz.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.But_sdxz.Location = New System.Drawing.Point(28, 34)
        Me.But_sdxz.Name = "But_sdxz"
        Me.But_sdxz.Size = New System.Drawing.Size(134, 38)
        Me.But_sdxz.TabIndex = 0
        Me.But_sdxz.Text = "一键升级"
        Me.But_sdxz.UseVisualStyleBackColor = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Lab_xyh)
        Me.GroupBox6.Controls.Add(Me.Lab_wjdx)
        Me.GroupBox6.Controls.Add(Me.Lab_wjm)
        Me.GroupBox6.Controls.Add(Me.Rtb_wjnr)
        Me.GroupBox6.Location = New System.Drawing.Point(4, 545)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(477, 146)
        Me.GroupBox6.TabIndex = 30
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "文件窗体"
        '
        'Lab_xyh
        '
        Me.Lab_xyh.AutoSize = True
        Me.Lab_xyh.Location = New System.Drawing.Point(122, 127)
        Me.Lab_xyh.Name = "Lab_xyh"
        Me.Lab_xyh.Size = New System.Drawing.Size(53, 12)
        Me.Lab_xyh.TabIndex = 20
        Me.Lab_xyh.Text = "效验和："
        '
        'Lab_wjdx
        '
        Me.Lab_wjdx.AutoSize = True
        Me.Lab_wjdx.Location = New System.Drawing.Point(6, 127)
        Me.Lab_wjdx.Name = "Lab_wjdx"
        Me.Lab_wjdx.Size = New System.Drawing.Size(65, 12)
        Me.Lab_wjdx.TabIndex = 14
        Me.Lab_wjdx.Text = "文件大小："
        '
        'Lab_wjm
        '
        Me.Lab_wjm.AutoSize = True
        Me.Lab_wjm.Location = New System.Drawing.Point(4, 20)
        Me.Lab_wjm.Name = "Lab_wjm"
        Me.Lab_wjm.Size = New System.Drawing.Size(53, 12)
        Me.Lab_wjm.TabIndex = 2
        Me.Lab_wjm.Text = "文件名："
        '
        'Rtb_wjnr
        '
        Me.Rtb_wjnr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Rtb_wjnr.Enabled = False
        Me.Rtb_wjnr.Location = New System.Drawing.Point(6, 37)
        Me.Rtb_wjnr.Name = "Rtb_wjnr"
        Me.Rtb_wjnr.Size = New System.Drawing.Size(472, 87)
        Me.Rtb_wjnr.TabIndex = 0
        Me.Rtb_wjnr.Text = ""
        '
        'Txb_xxck
        '
        Me.Txb_xxck.BackColor = System.Drawing.Color.White
        Me.Txb_xxck.Location = New System.Drawing.Point(13, 187)
        Me.Txb_xxck.Multiline = True
        Me.Txb_xxck.Name = "Txb_xxck"
        Me.Txb_xxck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txb_xxck.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Txb_xxck.Size = New System.Drawing.Size(468, 103)
        Me.Txb_xxck.TabIndex = 1
        Me.Txb_xxck.Text = "动态信息窗口"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBox7)
        Me.GroupBox1.Controls.Add(Me.GroupBox10)
        Me.GroupBox1.Controls.Add(Me.GroupBox9)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.GroupBox8)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.Lab_yc)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(635, 214)
        Me.GroupBox1.TabIndex = 44
        Me.GroupBox1.TabStop = False
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(529, 14)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(100, 21)
        Me.TextBox7.TabIndex = 51
        Me.TextBox7.Visible = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.CheckBox3)
        Me.GroupBox10.Controls.Add(Me.CheckBox1)
        Me.GroupBox10.Controls.Add(Me.ChB_ccdw)
        Me.GroupBox10.Controls.Add(Me.CheckBox2)
        Me.GroupBox10.Location = New System.Drawing.Point(196, 140)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(433, 50)
        Me.GroupBox10.TabIndex = 59
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "特殊升级设置"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(6, 24)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox3.TabIndex = 54
        Me.CheckBox3.Text = "显示"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(74, 23)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(110, 18)
        Me.CheckBox1.TabIndex = 52
        Me.CheckBox1.Text = "禁止不同型号"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CheckBox2.Location = New System.Drawing.Point(192, 22)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(82, 18)
        Me.CheckBox2.TabIndex = 53
        Me.CheckBox2.Text = "禁止降级"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Button3)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 140)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(172, 50)
        Me.GroupBox9.TabIndex = 58
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "辅助功能"
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button3.Location = New System.Drawing.Point(34, 20)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(103, 22)
        Me.Button3.TabIndex = 51
        Me.Button3.Text = "读取机器信息"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(8, 195)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(617, 12)
        Me.Label5.TabIndex = 57
        Me.Label5.Text = "温馨提示：如连接设备失败，请在第一步里切换其他端口进行多次尝试连接，或切换电脑其他端口和重启点" & _
    "钞机电源"
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.White
        Me.GroupBox8.Controls.Add(Me.Label7)
        Me.GroupBox8.Controls.Add(Me.But_sdxz)
        Me.GroupBox8.Location = New System.Drawing.Point(446, 32)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(183, 104)
        Me.GroupBox8.TabIndex = 56
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "第三步：开始升级"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(3, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(173, 12)
        Me.Label7.TabIndex = 49
        Me.Label7.Text = "重复升级无需再设置一、二步！"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("宋体", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label4.Location = New System.Drawing.Point(410, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 35)
        Me.Label4.TabIndex = 55
        Me.Label4.Text = "⇨"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.White
        Me.GroupBox5.Controls.Add(Me.But_dkwj)
        Me.GroupBox5.Location = New System.Drawing.Point(226, 32)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(183, 104)
        Me.GroupBox5.TabIndex = 54
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "第二步：导入文件"
        '
        'But_dkwj
        '
        Me.But_dkwj.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.But_dkwj.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.But_dkwj.Location = New System.Drawing.Point(33, 36)
        Me.But_dkwj.Name = "But_dkwj"
        Me.But_dkwj.Size = New System.Drawing.Size(118, 37)
        Me.But_dkwj.TabIndex = 10
        Me.But_dkwj.Text = "导入升级文件"
        Me.But_dkwj.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("宋体", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label3.Location = New System.Drawing.Point(190, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 35)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = "⇨"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(243, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 16)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "网络升级 轻松三步"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.White
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Lab_dkh)
        Me.GroupBox4.Controls.Add(Me.Cmb_comm)
        Me.GroupBox4.Controls.Add(Me.Button1)
        Me.GroupBox4.Controls.Add(Me.But_ljdk)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 32)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(183, 104)
        Me.GroupBox4.TabIndex = 49
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "第一步：升级设置"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 12)
        Me.Label9.TabIndex = 50
        Me.Label9.Text = "Label9"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(7, 71)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 12)
        Me.Label8.TabIndex = 49
        Me.Label8.Text = "当前无端口可用"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(76, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 12)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = "切换端口点刷新"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(101, 42)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(71, 25)
        Me.Button1.TabIndex = 47
        Me.Button1.Text = "刷新"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'But_ljdk
        '
        Me.But_ljdk.Enabled = False
        Me.But_ljdk.Location = New System.Drawing.Point(101, 0)
        Me.But_ljdk.Name = "But_ljdk"
        Me.But_ljdk.Size = New System.Drawing.Size(71, 25)
        Me.But_ljdk.TabIndex = 38
        Me.But_ljdk.Text = "连接断开"
        Me.But_ljdk.UseVisualStyleBackColor = True
        Me.But_ljdk.Visible = False
        '
        'Lab_yc
        '
        Me.Lab_yc.AutoSize = True
        Me.Lab_yc.Location = New System.Drawing.Point(591, 17)
        Me.Lab_yc.Name = "Lab_yc"
        Me.Lab_yc.Size = New System.Drawing.Size(0, 12)
        Me.Lab_yc.TabIndex = 46
        Me.Lab_yc.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 82)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(472, 80)
        Me.GroupBox2.TabIndex = 45
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "文件信息"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Lab_xgsj)
        Me.Panel1.Controls.Add(Me.Lab_xpxh)
        Me.Panel1.Controls.Add(Me.Lab_zbxh)
        Me.Panel1.Controls.Add(Me.Lab_fxxh)
        Me.Panel1.Controls.Add(Me.Lab_zxxh)
        Me.Panel1.Controls.Add(Me.Lab_cjmc)
        Me.Panel1.Controls.Add(Me.Lab_jqlx)
        Me.Panel1.Controls.Add(Me.Lab_jqxh)
        Me.Panel1.Controls.Add(Me.Lab_rjdm)
        Me.Panel1.Controls.Add(Me.Lab_wxxh)
        Me.Panel1.Location = New System.Drawing.Point(6, 20)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(460, 54)
        Me.Panel1.TabIndex = 31
        '
        'Lab_xgsj
        '
        Me.Lab_xgsj.AutoSize = True
        Me.Lab_xgsj.Location = New System.Drawing.Point(143, 69)
        Me.Lab_xgsj.Name = "Lab_xgsj"
        Me.Lab_xgsj.Size = New System.Drawing.Size(65, 12)
        Me.Lab_xgsj.TabIndex = 29
        Me.Lab_xgsj.Text = "修改时间："
        Me.Lab_xgsj.Visible = False
        '
        'Lab_xpxh
        '
        Me.Lab_xpxh.AutoSize = True
        Me.Lab_xpxh.Location = New System.Drawing.Point(-3, 69)
        Me.Lab_xpxh.Name = "Lab_xpxh"
        Me.Lab_xpxh.Size = New System.Drawing.Size(65, 12)
        Me.Lab_xpxh.TabIndex = 28
        Me.Lab_xpxh.Text = "芯片型号："
        Me.Lab_xpxh.Visible = False
        '
        'Lab_zbxh
        '
        Me.Lab_zbxh.AutoSize = True
        Me.Lab_zbxh.Location = New System.Drawing.Point(3, 57)
        Me.Lab_zbxh.Name = "Lab_zbxh"
        Me.Lab_zbxh.Size = New System.Drawing.Size(65, 12)
        Me.Lab_zbxh.TabIndex = 27
        Me.Lab_zbxh.Text = "主板型号："
        Me.Lab_zbxh.Visible = False
        '
        'Lab_fxxh
        '
        Me.Lab_fxxh.AutoSize = True
        Me.Lab_fxxh.Location = New System.Drawing.Point(143, 58)
        Me.Lab_fxxh.Name = "Lab_fxxh"
        Me.Lab_fxxh.Size = New System.Drawing.Size(65, 12)
        Me.Lab_fxxh.TabIndex = 26
        Me.Lab_fxxh.Text = "附显型号："
        Me.Lab_fxxh.Visible = False
        '
        'Lab_zxxh
        '
        Me.Lab_zxxh.AutoSize = True
        Me.Lab_zxxh.Location = New System.Drawing.Point(280, 57)
        Me.Lab_zxxh.Name = "Lab_zxxh"
        Me.Lab_zxxh.Size = New System.Drawing.Size(65, 12)
        Me.Lab_zxxh.TabIndex = 19
        Me.Lab_zxxh.Text = "主显型号："
        Me.Lab_zxxh.Visible = False
        '
        'Lab_cjmc
        '
        Me.Lab_cjmc.AutoSize = True
        Me.Lab_cjmc.Location = New System.Drawing.Point(331, 58)
        Me.Lab_cjmc.Name = "Lab_cjmc"
        Me.Lab_cjmc.Size = New System.Drawing.Size(47, 12)
        Me.Lab_cjmc.TabIndex = 18
        Me.Lab_cjmc.Text = "_______"
        Me.Lab_cjmc.Visible = False
        '
        'Lab_jqlx
        '
        Me.Lab_jqlx.AutoSize = True
        Me.Lab_jqlx.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Lab_jqlx.ForeColor = System.Drawing.Color.Green
        Me.Lab_jqlx.Location = New System.Drawing.Point(317, 5)
        Me.Lab_jqlx.Name = "Lab_jqlx"
        Me.Lab_jqlx.Size = New System.Drawing.Size(82, 14)
        Me.Lab_jqlx.TabIndex = 17
        Me.Lab_jqlx.Text = "软件编号："
        '
        'Lab_jqxh
        '
        Me.Lab_jqxh.AutoSize = True
        Me.Lab_jqxh.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Lab_jqxh.Location = New System.Drawing.Point(319, 34)
        Me.Lab_jqxh.Name = "Lab_jqxh"
        Me.Lab_jqxh.Size = New System.Drawing.Size(77, 14)
        Me.Lab_jqxh.TabIndex = 16
        Me.Lab_jqxh.Text = "主导机型："
        '
        'Lab_rjdm
        '
        Me.Lab_rjdm.AutoSize = True
        Me.Lab_rjdm.Font = New System.Drawing.Font("宋体", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Lab_rjdm.ForeColor = System.Drawing.Color.Green
        Me.Lab_rjdm.Location = New System.Drawing.Point(-1, 9)
        Me.Lab_rjdm.Name = "Lab_rjdm"
        Me.Lab_rjdm.Size = New System.Drawing.Size(195, 35)
        Me.Lab_rjdm.TabIndex = 15
        Me.Lab_rjdm.Text = "文件版本："
        '
        'Lab_wxxh
        '
        Me.Lab_wxxh.AutoSize = True
        Me.Lab_wxxh.Location = New System.Drawing.Point(280, 69)
        Me.Lab_wxxh.Name = "Lab_wxxh"
        Me.Lab_wxxh.Size = New System.Drawing.Size(65, 12)
        Me.Lab_wxxh.TabIndex = 14
        Me.Lab_wxxh.Text = "外显类型："
        Me.Lab_wxxh.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextBox9)
        Me.GroupBox3.Controls.Add(Me.TextBox8)
        Me.GroupBox3.Controls.Add(Me.Txt_sbxx)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(472, 73)
        Me.GroupBox3.TabIndex = 46
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "机器信息"
        '
        'TextBox9
        '
        Me.TextBox9.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox9.Location = New System.Drawing.Point(322, 46)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(143, 23)
        Me.TextBox9.TabIndex = 3
        '
        'TextBox8
        '
        Me.TextBox8.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TextBox8.Location = New System.Drawing.Point(322, 17)
        Me.TextBox8.Multiline = True
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(144, 23)
        Me.TextBox8.TabIndex = 2
        '
        'Txt_sbxx
        '
        Me.Txt_sbxx.Font = New System.Drawing.Font("宋体", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Txt_sbxx.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Txt_sbxx.Location = New System.Drawing.Point(6, 17)
        Me.Txt_sbxx.Multiline = True
        Me.Txt_sbxx.Name = "Txt_sbxx"
        Me.Txt_sbxx.Size = New System.Drawing.Size(310, 50)
        Me.Txt_sbxx.TabIndex = 1
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.中融首页ToolStripMenuItem, Me.新闻中心ToolStripMenuItem, Me.产品中心ToolStripMenuItem, Me.服务中心ToolStripMenuItem, Me.文件下载ToolStripMenuItem, Me.联系我们ToolStripMenuItem, Me.驱动程序ToolStripMenuItem, Me.升级辅助工具ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.MaximumSize = New System.Drawing.Size(0, 100)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(644, 25)
        Me.MenuStrip1.TabIndex = 47
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        '中融首页ToolStripMenuItem
        '
        Me.中融首页ToolStripMenuItem.Name = "中融首页ToolStripMenuItem"
        Me.中融首页ToolStripMenuItem.Size = New System.Drawing.Size(68, 21)
        Me.中融首页ToolStripMenuItem.Text = "关于我们"
        '
        '新闻中心ToolStripMenuItem
        '
        Me.新闻中心ToolStripMenuItem.Name = "新闻中心ToolStripMenuItem"
        Me.新闻中心ToolStripMenuItem.Size = New System.Drawing.Size(68, 21)
        Me.新闻中心ToolStripMenuItem.Text = "新闻资讯"
        Me.新闻中心ToolStripMenuItem.Visible = False
        '
        '产品中心ToolStripMenuItem
        '
        Me.产品中心ToolStripMenuItem.Name = "产品中心ToolStripMenuItem"
        Me.产品中心ToolStripMenuItem.Size = New System.Drawing.Size(68, 21)
        Me.产品中心ToolStripMenuItem.Text = "产品中心"
        Me.产品中心ToolStripMenuItem.Visible = False
        '
        '服务中心ToolStripMenuItem
        '
        Me.服务中心ToolStripMenuItem.Name = "服务中心ToolStripMenuItem"
        Me.服务中心ToolStripMenuItem.Size = New System.Drawing.Size(68, 21)
        Me.服务中心ToolStripMenuItem.Text = "服务中心"
        Me.服务中心ToolStripMenuItem.Visible = False
        '
        '文件下载ToolStripMenuItem
        '
        Me.文件下载ToolStripMenuItem.Name = "文件下载ToolStripMenuItem"
        Me.文件下载ToolStripMenuItem.Size = New System.Drawing.Size(68, 21)
        Me.文件下载ToolStripMenuItem.Text = "软件下载"
        '
        '联系我们ToolStripMenuItem
        '
        Me.联系我们ToolStripMenuItem.Name = "联系我们ToolStripMenuItem"
        Me.联系我们ToolStripMenuItem.Size = New System.Drawing.Size(68, 21)
        Me.联系我们ToolStripMenuItem.Text = "联系我们"
        Me.联系我们ToolStripMenuItem.Visible = False
        '
        '驱动程序ToolStripMenuItem
        '
        Me.驱动程序ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PL2303驱动ToolStripMenuItem, Me.CH340驱动ToolStripMenuItem})
        Me.驱动程序ToolStripMenuItem.Name = "驱动程序ToolStripMenuItem"
        Me.驱动程序ToolStripMenuItem.Size = New System.Drawing.Size(68, 21)
        Me.驱动程序ToolStripMenuItem.Text = "USB驱动"
        '
        'PL2303驱动ToolStripMenuItem
        '
        Me.PL2303驱动ToolStripMenuItem.Name = "PL2303驱动ToolStripMenuItem"
        Me.PL2303驱动ToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.PL2303驱动ToolStripMenuItem.Text = "PL2303驱动（兼容WIN7/XP）"
        '
        'CH340驱动ToolStripMenuItem
        '
        Me.CH340驱动ToolStripMenuItem.Name = "CH340驱动ToolStripMenuItem"
        Me.CH340驱动ToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.CH340驱动ToolStripMenuItem.Text = "CH340驱动（兼容WIN10/WIN8/WIN7/XP）"
        '
        '升级辅助工具ToolStripMenuItem
        '
        Me.升级辅助工具ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.升级软件ToolStripMenuItem, Me.升级指导手册ToolStripMenuItem})
        Me.升级辅助工具ToolStripMenuItem.Name = "升级辅助工具ToolStripMenuItem"
        Me.升级辅助工具ToolStripMenuItem.Size = New System.Drawing.Size(128, 21)
        Me.升级辅助工具ToolStripMenuItem.Text = "非网级辅助升级软件"
        '
        '升级软件ToolStripMenuItem
        '
        Me.升级软件ToolStripMenuItem.Name = "升级软件ToolStripMenuItem"
        Me.升级软件ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.升级软件ToolStripMenuItem.Text = "辅助升级软件"
        '
        '升级指导手册ToolStripMenuItem
        '
        Me.升级指导手册ToolStripMenuItem.Name = "升级指导手册ToolStripMenuItem"
        Me.升级指导手册ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.升级指导手册ToolStripMenuItem.Text = "辅助升级指导手册"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 169)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "升级进度："
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(73, 168)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(406, 14)
        Me.ProgressBar1.TabIndex = 49
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ProgressBar1)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Txb_xxck)
        Me.Panel2.Controls.Add(Me.GroupBox7)
        Me.Panel2.Controls.Add(Me.GroupBox3)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.MSComm1)
        Me.Panel2.Location = New System.Drawing.Point(1, 247)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(642, 293)
        Me.Panel2.TabIndex = 50
        '
        'MSComm1
        '
        Me.MSComm1.Enabled = True
        Me.MSComm1.Location = New System.Drawing.Point(3, -24)
        Me.MSComm1.Name = "MSComm1"
        Me.MSComm1.OcxState = CType(resources.GetObject("MSComm1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MSComm1.Size = New System.Drawing.Size(38, 38)
        Me.MSComm1.TabIndex = 45
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(644, 542)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(660, 580)
        Me.MinimumSize = New System.Drawing.Size(660, 580)
        Me.Name = "Form1"
        Me.Text = "中融点验钞机USB网络升级软件 V2.6.1"
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.MSComm1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents But_dkck As System.Windows.Forms.Button
    Friend WithEvents Lab_dkh As System.Windows.Forms.Label
    Friend WithEvents Cmb_comm As System.Windows.Forms.ComboBox
    Friend WithEvents But_sjjc As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents ChB_cccx As System.Windows.Forms.CheckBox
    Friend WithEvents ChB_qpcq As System.Windows.Forms.CheckBox
    Friend WithEvents ChB_ccsb As System.Windows.Forms.CheckBox
    Friend WithEvents ChB_ccdw As System.Windows.Forms.CheckBox
    Friend WithEvents But_xztz As System.Windows.Forms.Button
    Friend WithEvents But_sdxz As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Lab_xyh As System.Windows.Forms.Label
    Friend WithEvents Lab_wjdx As System.Windows.Forms.Label
    Friend WithEvents Lab_wjm As System.Windows.Forms.Label
    Friend WithEvents Txb_xxck As System.Windows.Forms.TextBox
    Friend WithEvents Rtb_wjnr As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents MSComm1 As AxMSCommLib.AxMSComm
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Lab_yc As System.Windows.Forms.Label
    Friend WithEvents SerialPort2 As System.IO.Ports.SerialPort
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Lab_xgsj As System.Windows.Forms.Label
    Friend WithEvents Lab_xpxh As System.Windows.Forms.Label
    Friend WithEvents Lab_zbxh As System.Windows.Forms.Label
    Friend WithEvents Lab_fxxh As System.Windows.Forms.Label
    Friend WithEvents Lab_zxxh As System.Windows.Forms.Label
    Friend WithEvents Lab_cjmc As System.Windows.Forms.Label
    Friend WithEvents Lab_jqlx As System.Windows.Forms.Label
    Friend WithEvents Lab_jqxh As System.Windows.Forms.Label
    Friend WithEvents Lab_rjdm As System.Windows.Forms.Label
    Friend WithEvents Lab_wxxh As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_sbxx As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents 中融首页ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 新闻中心ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 产品中心ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 文件下载ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 服务中心ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents RB_xbxz As System.Windows.Forms.RadioButton
    Friend WithEvents 联系我们ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents But_dkwj As System.Windows.Forms.Button
    Friend WithEvents RB_sbsj As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents But_sjxf As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents 驱动程序ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PL2303驱动ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CH340驱动ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents But_ljdk As System.Windows.Forms.Button
    Friend WithEvents 升级辅助工具ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 升级软件ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 升级指导手册ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox

End Class
