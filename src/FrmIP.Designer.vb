<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmIP
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CBIPMode = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BntIP = New System.Windows.Forms.Button()
        Me.TxtIP = New System.Windows.Forms.TextBox()
        Me.TxtMask = New System.Windows.Forms.TextBox()
        Me.TxtGW = New System.Windows.Forms.TextBox()
        Me.CBMode = New System.Windows.Forms.ComboBox()
        Me.TxtUrl = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NumPeriode1 = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtMqttSvr = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PnlCOM = New System.Windows.Forms.Panel()
        Me.BntCOM = New System.Windows.Forms.Button()
        Me.CheckIsMod = New System.Windows.Forms.CheckBox()
        Me.PnlHttp = New System.Windows.Forms.Panel()
        Me.CheckToken = New System.Windows.Forms.CheckBox()
        Me.BntHttp = New System.Windows.Forms.Button()
        Me.CheckTime1 = New System.Windows.Forms.CheckBox()
        Me.TxtToken = New System.Windows.Forms.TextBox()
        Me.PnlMqtt = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxtTopic = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.NumPeriode2 = New System.Windows.Forms.NumericUpDown()
        Me.CheckTime2 = New System.Windows.Forms.CheckBox()
        Me.BntMqtt = New System.Windows.Forms.Button()
        Me.TxtMqttPwd = New System.Windows.Forms.TextBox()
        Me.NumMqttPort = New System.Windows.Forms.NumericUpDown()
        Me.TxtMqttUser = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.BntFlash = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TxtWIFIP = New System.Windows.Forms.TextBox()
        Me.PnlHJ212 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PnlTCP = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.NumPeriode4 = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TxtTcpSvr = New System.Windows.Forms.TextBox()
        Me.BntTCP = New System.Windows.Forms.Button()
        Me.NumTcpPort = New System.Windows.Forms.NumericUpDown()
        Me.BntUpgrade = New System.Windows.Forms.Button()
        CType(Me.NumPeriode1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlCOM.SuspendLayout()
        Me.PnlHttp.SuspendLayout()
        Me.PnlMqtt.SuspendLayout()
        CType(Me.NumPeriode2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumMqttPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlHJ212.SuspendLayout()
        Me.PnlTCP.SuspendLayout()
        CType(Me.NumPeriode4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumTcpPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CBIPMode
        '
        Me.CBIPMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBIPMode.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.CBIPMode.FormattingEnabled = True
        Me.CBIPMode.Location = New System.Drawing.Point(132, 105)
        Me.CBIPMode.Name = "CBIPMode"
        Me.CBIPMode.Size = New System.Drawing.Size(178, 23)
        Me.CBIPMode.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(44, 108)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "IP获取方式："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(68, 142)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "IP地址："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(56, 173)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "子网掩码："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(80, 196)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "网关："
        '
        'BntIP
        '
        Me.BntIP.Enabled = False
        Me.BntIP.Location = New System.Drawing.Point(46, 233)
        Me.BntIP.Name = "BntIP"
        Me.BntIP.Size = New System.Drawing.Size(264, 29)
        Me.BntIP.TabIndex = 5
        Me.BntIP.Text = "保 存"
        Me.BntIP.UseVisualStyleBackColor = True
        '
        'TxtIP
        '
        Me.TxtIP.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtIP.Location = New System.Drawing.Point(132, 137)
        Me.TxtIP.Name = "TxtIP"
        Me.TxtIP.Size = New System.Drawing.Size(181, 21)
        Me.TxtIP.TabIndex = 6
        '
        'TxtMask
        '
        Me.TxtMask.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtMask.Location = New System.Drawing.Point(132, 164)
        Me.TxtMask.Name = "TxtMask"
        Me.TxtMask.Size = New System.Drawing.Size(181, 21)
        Me.TxtMask.TabIndex = 7
        '
        'TxtGW
        '
        Me.TxtGW.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtGW.Location = New System.Drawing.Point(132, 191)
        Me.TxtGW.Name = "TxtGW"
        Me.TxtGW.Size = New System.Drawing.Size(181, 21)
        Me.TxtGW.TabIndex = 8
        '
        'CBMode
        '
        Me.CBMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBMode.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.CBMode.FormattingEnabled = True
        Me.CBMode.Location = New System.Drawing.Point(486, 27)
        Me.CBMode.Name = "CBMode"
        Me.CBMode.Size = New System.Drawing.Size(178, 23)
        Me.CBMode.TabIndex = 9
        '
        'TxtUrl
        '
        Me.TxtUrl.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtUrl.Location = New System.Drawing.Point(9, 27)
        Me.TxtUrl.Name = "TxtUrl"
        Me.TxtUrl.Size = New System.Drawing.Size(323, 21)
        Me.TxtUrl.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 15)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Http上报地址："
        '
        'NumPeriode1
        '
        Me.NumPeriode1.Location = New System.Drawing.Point(102, 140)
        Me.NumPeriode1.Maximum = New Decimal(New Integer() {65536, 0, 0, 0})
        Me.NumPeriode1.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumPeriode1.Name = "NumPeriode1"
        Me.NumPeriode1.Size = New System.Drawing.Size(67, 21)
        Me.NumPeriode1.TabIndex = 12
        Me.NumPeriode1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumPeriode1.Value = New Decimal(New Integer() {300, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 144)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 15)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "上报周期(秒)："
        '
        'TxtMqttSvr
        '
        Me.TxtMqttSvr.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtMqttSvr.Location = New System.Drawing.Point(9, 29)
        Me.TxtMqttSvr.Name = "TxtMqttSvr"
        Me.TxtMqttSvr.Size = New System.Drawing.Size(294, 21)
        Me.TxtMqttSvr.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 15)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Mqtt服务器地址："
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 61)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(101, 15)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Mqtt服务器端口："
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 138)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 15)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "登录名称："
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 163)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(67, 15)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "登录密码："
        '
        'PnlCOM
        '
        Me.PnlCOM.Controls.Add(Me.BntCOM)
        Me.PnlCOM.Controls.Add(Me.CheckIsMod)
        Me.PnlCOM.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.PnlCOM.Location = New System.Drawing.Point(400, 60)
        Me.PnlCOM.Name = "PnlCOM"
        Me.PnlCOM.Size = New System.Drawing.Size(317, 81)
        Me.PnlCOM.TabIndex = 19
        Me.PnlCOM.Visible = False
        '
        'BntCOM
        '
        Me.BntCOM.Enabled = False
        Me.BntCOM.Location = New System.Drawing.Point(12, 35)
        Me.BntCOM.Name = "BntCOM"
        Me.BntCOM.Size = New System.Drawing.Size(252, 29)
        Me.BntCOM.TabIndex = 22
        Me.BntCOM.Text = "保 存"
        Me.BntCOM.UseVisualStyleBackColor = True
        '
        'CheckIsMod
        '
        Me.CheckIsMod.AutoSize = True
        Me.CheckIsMod.Location = New System.Drawing.Point(12, 3)
        Me.CheckIsMod.Name = "CheckIsMod"
        Me.CheckIsMod.Size = New System.Drawing.Size(118, 19)
        Me.CheckIsMod.TabIndex = 0
        Me.CheckIsMod.Text = "打开ModbusTCP"
        Me.CheckIsMod.UseVisualStyleBackColor = True
        '
        'PnlHttp
        '
        Me.PnlHttp.Controls.Add(Me.CheckToken)
        Me.PnlHttp.Controls.Add(Me.BntHttp)
        Me.PnlHttp.Controls.Add(Me.CheckTime1)
        Me.PnlHttp.Controls.Add(Me.Label5)
        Me.PnlHttp.Controls.Add(Me.NumPeriode1)
        Me.PnlHttp.Controls.Add(Me.TxtToken)
        Me.PnlHttp.Controls.Add(Me.Label6)
        Me.PnlHttp.Controls.Add(Me.TxtUrl)
        Me.PnlHttp.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.PnlHttp.Location = New System.Drawing.Point(736, 12)
        Me.PnlHttp.Name = "PnlHttp"
        Me.PnlHttp.Size = New System.Drawing.Size(341, 230)
        Me.PnlHttp.TabIndex = 20
        Me.PnlHttp.Visible = False
        '
        'CheckToken
        '
        Me.CheckToken.AutoSize = True
        Me.CheckToken.Location = New System.Drawing.Point(12, 54)
        Me.CheckToken.Name = "CheckToken"
        Me.CheckToken.Size = New System.Drawing.Size(129, 19)
        Me.CheckToken.TabIndex = 23
        Me.CheckToken.Text = "Head Token验证："
        Me.CheckToken.UseVisualStyleBackColor = True
        '
        'BntHttp
        '
        Me.BntHttp.Enabled = False
        Me.BntHttp.Location = New System.Drawing.Point(12, 177)
        Me.BntHttp.Name = "BntHttp"
        Me.BntHttp.Size = New System.Drawing.Size(252, 36)
        Me.BntHttp.TabIndex = 22
        Me.BntHttp.Text = "保 存"
        Me.BntHttp.UseVisualStyleBackColor = True
        '
        'CheckTime1
        '
        Me.CheckTime1.AutoSize = True
        Me.CheckTime1.Location = New System.Drawing.Point(9, 111)
        Me.CheckTime1.Name = "CheckTime1"
        Me.CheckTime1.Size = New System.Drawing.Size(110, 19)
        Me.CheckTime1.TabIndex = 1
        Me.CheckTime1.Text = "上报带时间戳："
        Me.CheckTime1.UseVisualStyleBackColor = True
        '
        'TxtToken
        '
        Me.TxtToken.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtToken.Location = New System.Drawing.Point(9, 76)
        Me.TxtToken.Name = "TxtToken"
        Me.TxtToken.Size = New System.Drawing.Size(268, 21)
        Me.TxtToken.TabIndex = 13
        '
        'PnlMqtt
        '
        Me.PnlMqtt.Controls.Add(Me.Label11)
        Me.PnlMqtt.Controls.Add(Me.TxtTopic)
        Me.PnlMqtt.Controls.Add(Me.Label14)
        Me.PnlMqtt.Controls.Add(Me.NumPeriode2)
        Me.PnlMqtt.Controls.Add(Me.CheckTime2)
        Me.PnlMqtt.Controls.Add(Me.Label7)
        Me.PnlMqtt.Controls.Add(Me.Label9)
        Me.PnlMqtt.Controls.Add(Me.Label10)
        Me.PnlMqtt.Controls.Add(Me.Label8)
        Me.PnlMqtt.Controls.Add(Me.TxtMqttSvr)
        Me.PnlMqtt.Controls.Add(Me.BntMqtt)
        Me.PnlMqtt.Controls.Add(Me.TxtMqttPwd)
        Me.PnlMqtt.Controls.Add(Me.NumMqttPort)
        Me.PnlMqtt.Controls.Add(Me.TxtMqttUser)
        Me.PnlMqtt.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.PnlMqtt.Location = New System.Drawing.Point(400, 152)
        Me.PnlMqtt.Name = "PnlMqtt"
        Me.PnlMqtt.Size = New System.Drawing.Size(317, 286)
        Me.PnlMqtt.TabIndex = 20
        Me.PnlMqtt.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 188)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(87, 15)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "上报周期(秒)："
        '
        'TxtTopic
        '
        Me.TxtTopic.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtTopic.Location = New System.Drawing.Point(9, 105)
        Me.TxtTopic.Name = "TxtTopic"
        Me.TxtTopic.Size = New System.Drawing.Size(294, 21)
        Me.TxtTopic.TabIndex = 29
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 87)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(73, 15)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "Topic发布："
        '
        'NumPeriode2
        '
        Me.NumPeriode2.Location = New System.Drawing.Point(113, 186)
        Me.NumPeriode2.Maximum = New Decimal(New Integer() {65536, 0, 0, 0})
        Me.NumPeriode2.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumPeriode2.Name = "NumPeriode2"
        Me.NumPeriode2.Size = New System.Drawing.Size(67, 21)
        Me.NumPeriode2.TabIndex = 27
        Me.NumPeriode2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumPeriode2.Value = New Decimal(New Integer() {300, 0, 0, 0})
        '
        'CheckTime2
        '
        Me.CheckTime2.AutoSize = True
        Me.CheckTime2.Location = New System.Drawing.Point(12, 213)
        Me.CheckTime2.Name = "CheckTime2"
        Me.CheckTime2.Size = New System.Drawing.Size(110, 19)
        Me.CheckTime2.TabIndex = 24
        Me.CheckTime2.Text = "上报带时间戳："
        Me.CheckTime2.UseVisualStyleBackColor = True
        '
        'BntMqtt
        '
        Me.BntMqtt.Enabled = False
        Me.BntMqtt.Location = New System.Drawing.Point(12, 238)
        Me.BntMqtt.Name = "BntMqtt"
        Me.BntMqtt.Size = New System.Drawing.Size(252, 36)
        Me.BntMqtt.TabIndex = 21
        Me.BntMqtt.Text = "保 存"
        Me.BntMqtt.UseVisualStyleBackColor = True
        '
        'TxtMqttPwd
        '
        Me.TxtMqttPwd.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtMqttPwd.Location = New System.Drawing.Point(113, 159)
        Me.TxtMqttPwd.Name = "TxtMqttPwd"
        Me.TxtMqttPwd.Size = New System.Drawing.Size(151, 21)
        Me.TxtMqttPwd.TabIndex = 23
        '
        'NumMqttPort
        '
        Me.NumMqttPort.Location = New System.Drawing.Point(113, 59)
        Me.NumMqttPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumMqttPort.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumMqttPort.Name = "NumMqttPort"
        Me.NumMqttPort.Size = New System.Drawing.Size(79, 21)
        Me.NumMqttPort.TabIndex = 14
        Me.NumMqttPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumMqttPort.Value = New Decimal(New Integer() {1883, 0, 0, 0})
        '
        'TxtMqttUser
        '
        Me.TxtMqttUser.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtMqttUser.Location = New System.Drawing.Point(113, 133)
        Me.TxtMqttUser.Name = "TxtMqttUser"
        Me.TxtMqttUser.Size = New System.Drawing.Size(151, 21)
        Me.TxtMqttUser.TabIndex = 22
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(410, 35)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 12)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "工作模式："
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel4.Location = New System.Drawing.Point(357, 22)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(4, 300)
        Me.Panel4.TabIndex = 22
        '
        'BntFlash
        '
        Me.BntFlash.Location = New System.Drawing.Point(191, 21)
        Me.BntFlash.Name = "BntFlash"
        Me.BntFlash.Size = New System.Drawing.Size(119, 29)
        Me.BntFlash.TabIndex = 23
        Me.BntFlash.Text = "读取参数"
        Me.BntFlash.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1.Location = New System.Drawing.Point(29, 70)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(300, 4)
        Me.Panel1.TabIndex = 23
        '
        'TxtWIFIP
        '
        Me.TxtWIFIP.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtWIFIP.Location = New System.Drawing.Point(29, 26)
        Me.TxtWIFIP.Name = "TxtWIFIP"
        Me.TxtWIFIP.Size = New System.Drawing.Size(134, 21)
        Me.TxtWIFIP.TabIndex = 25
        Me.TxtWIFIP.Text = "0.0.0.0"
        '
        'PnlHJ212
        '
        Me.PnlHJ212.Controls.Add(Me.Label13)
        Me.PnlHJ212.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.PnlHJ212.Location = New System.Drawing.Point(736, 257)
        Me.PnlHJ212.Name = "PnlHJ212"
        Me.PnlHJ212.Size = New System.Drawing.Size(317, 81)
        Me.PnlHJ212.TabIndex = 26
        Me.PnlHJ212.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(108, 33)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(91, 15)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "暂不支持该功能"
        '
        'PnlTCP
        '
        Me.PnlTCP.Controls.Add(Me.Label15)
        Me.PnlTCP.Controls.Add(Me.NumPeriode4)
        Me.PnlTCP.Controls.Add(Me.Label17)
        Me.PnlTCP.Controls.Add(Me.Label20)
        Me.PnlTCP.Controls.Add(Me.TxtTcpSvr)
        Me.PnlTCP.Controls.Add(Me.BntTCP)
        Me.PnlTCP.Controls.Add(Me.NumTcpPort)
        Me.PnlTCP.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.PnlTCP.Location = New System.Drawing.Point(736, 365)
        Me.PnlTCP.Name = "PnlTCP"
        Me.PnlTCP.Size = New System.Drawing.Size(317, 182)
        Me.PnlTCP.TabIndex = 27
        Me.PnlTCP.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(9, 94)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(87, 15)
        Me.Label15.TabIndex = 32
        Me.Label15.Text = "上报周期(秒)："
        '
        'NumPeriode4
        '
        Me.NumPeriode4.Location = New System.Drawing.Point(113, 92)
        Me.NumPeriode4.Maximum = New Decimal(New Integer() {65536, 0, 0, 0})
        Me.NumPeriode4.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumPeriode4.Name = "NumPeriode4"
        Me.NumPeriode4.Size = New System.Drawing.Size(67, 21)
        Me.NumPeriode4.TabIndex = 31
        Me.NumPeriode4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumPeriode4.Value = New Decimal(New Integer() {300, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(9, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(126, 15)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "TCP服务器域名或IP："
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(9, 61)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(103, 15)
        Me.Label20.TabIndex = 16
        Me.Label20.Text = "TCP服务器端口："
        '
        'TxtTcpSvr
        '
        Me.TxtTcpSvr.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtTcpSvr.Location = New System.Drawing.Point(9, 29)
        Me.TxtTcpSvr.Name = "TxtTcpSvr"
        Me.TxtTcpSvr.Size = New System.Drawing.Size(294, 21)
        Me.TxtTcpSvr.TabIndex = 14
        '
        'BntTCP
        '
        Me.BntTCP.Enabled = False
        Me.BntTCP.Location = New System.Drawing.Point(12, 130)
        Me.BntTCP.Name = "BntTCP"
        Me.BntTCP.Size = New System.Drawing.Size(252, 36)
        Me.BntTCP.TabIndex = 21
        Me.BntTCP.Text = "保 存"
        Me.BntTCP.UseVisualStyleBackColor = True
        '
        'NumTcpPort
        '
        Me.NumTcpPort.Location = New System.Drawing.Point(113, 59)
        Me.NumTcpPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumTcpPort.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumTcpPort.Name = "NumTcpPort"
        Me.NumTcpPort.Size = New System.Drawing.Size(79, 21)
        Me.NumTcpPort.TabIndex = 14
        Me.NumTcpPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumTcpPort.Value = New Decimal(New Integer() {1883, 0, 0, 0})
        '
        'BntUpgrade
        '
        Me.BntUpgrade.Location = New System.Drawing.Point(46, 334)
        Me.BntUpgrade.Name = "BntUpgrade"
        Me.BntUpgrade.Size = New System.Drawing.Size(119, 29)
        Me.BntUpgrade.TabIndex = 29
        Me.BntUpgrade.Text = "刷机模式"
        Me.BntUpgrade.UseVisualStyleBackColor = True
        '
        'FrmIP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(729, 392)
        Me.Controls.Add(Me.BntUpgrade)
        Me.Controls.Add(Me.PnlTCP)
        Me.Controls.Add(Me.PnlHJ212)
        Me.Controls.Add(Me.TxtWIFIP)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.BntFlash)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.PnlMqtt)
        Me.Controls.Add(Me.PnlHttp)
        Me.Controls.Add(Me.PnlCOM)
        Me.Controls.Add(Me.CBMode)
        Me.Controls.Add(Me.TxtGW)
        Me.Controls.Add(Me.TxtMask)
        Me.Controls.Add(Me.TxtIP)
        Me.Controls.Add(Me.BntIP)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CBIPMode)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmIP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IP设置"
        CType(Me.NumPeriode1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlCOM.ResumeLayout(False)
        Me.PnlCOM.PerformLayout()
        Me.PnlHttp.ResumeLayout(False)
        Me.PnlHttp.PerformLayout()
        Me.PnlMqtt.ResumeLayout(False)
        Me.PnlMqtt.PerformLayout()
        CType(Me.NumPeriode2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumMqttPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlHJ212.ResumeLayout(False)
        Me.PnlHJ212.PerformLayout()
        Me.PnlTCP.ResumeLayout(False)
        Me.PnlTCP.PerformLayout()
        CType(Me.NumPeriode4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumTcpPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CBIPMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BntIP As System.Windows.Forms.Button
    Friend WithEvents TxtIP As System.Windows.Forms.TextBox
    Friend WithEvents TxtMask As System.Windows.Forms.TextBox
    Friend WithEvents TxtGW As System.Windows.Forms.TextBox
    Friend WithEvents CBMode As System.Windows.Forms.ComboBox
    Friend WithEvents TxtUrl As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NumPeriode1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtMqttSvr As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PnlCOM As System.Windows.Forms.Panel
    Friend WithEvents BntCOM As System.Windows.Forms.Button
    Friend WithEvents CheckIsMod As System.Windows.Forms.CheckBox
    Friend WithEvents PnlHttp As System.Windows.Forms.Panel
    Friend WithEvents CheckTime1 As System.Windows.Forms.CheckBox
    Friend WithEvents TxtToken As System.Windows.Forms.TextBox
    Friend WithEvents PnlMqtt As System.Windows.Forms.Panel
    Friend WithEvents BntMqtt As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CheckTime2 As System.Windows.Forms.CheckBox
    Friend WithEvents TxtMqttPwd As System.Windows.Forms.TextBox
    Friend WithEvents TxtMqttUser As System.Windows.Forms.TextBox
    Friend WithEvents NumMqttPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents BntHttp As System.Windows.Forms.Button
    Friend WithEvents BntFlash As System.Windows.Forms.Button
    Friend WithEvents NumPeriode2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TxtTopic As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CheckToken As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TxtWIFIP As System.Windows.Forms.TextBox
    Friend WithEvents PnlHJ212 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PnlTCP As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TxtTcpSvr As System.Windows.Forms.TextBox
    Friend WithEvents BntTCP As System.Windows.Forms.Button
    Friend WithEvents NumTcpPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents NumPeriode4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents BntUpgrade As System.Windows.Forms.Button
End Class
