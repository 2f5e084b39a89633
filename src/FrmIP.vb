' A Windows Forms dialog that reads a device's whole parameter block over a client connection,
' shows it in network and upload-mode panels, and writes edited values back. GetPara runs once on
' load (by timer) or on Refresh, stores the block in ParaStr and fills the controls;
' CBMode_SelectedIndexChanged then fills the mode panel from that same string. Each save button
' validates its fields, patches keys into ParaStr with ClsPub.WriteInfo, sends the whole block
' with "dtuset=allparameter=", sends "dtuset=restart" and closes the form. The save buttons stay
' enabled only after a successful GetPara.
Imports System.Text.RegularExpressions

Public Class FrmIP
    ''' <summary>
    ''' Stays False until the end of FrmIP_Load, so the SelectedIndexChanged events raised while the
    ''' combos are first filled return early and read nothing from the still-empty ParaStr.
    ''' </summary>
    Private IsStart As Boolean
    ''' <summary>
    ''' The item index is the IsDHCP value stored on the device: 0 means static IP and 1 means DHCP.
    ''' </summary>
    Private IPModeStr() As String = {"静态IP", "DHCP"}
    ''' <summary>
    ''' Holds the full block as returned by "dtuget=allparameter". A usable block must contain both
    ''' "[Function]" and "[Upload]", and every save handler checks for them before sending.
    ''' </summary>
    Private ParaStr As String '要修改的所有参数放在这

    Private realip As String = "^((2(5[0-5]|[0-4]\d))|[0-1]?\d{1,2})(\.((2(5[0-5]|[0-4]\d))|[0-1]?\d{1,2})){3}$"
    ''' <summary>
    ''' The lookahead limits the whole name to 3–255 characters, and at least one dot is required:
    ''' "example.com" matches but "localhost" does not. Each label starts with a letter or digit and
    ''' has at most 63 characters.
    ''' </summary>
    Private realdomain As String = "^(?=^.{3,255}$)[a-zA-Z0-9][-a-zA-Z0-9]{0,62}(\.[a-zA-Z0-9][-a-zA-Z0-9]{0,62})+$"
    Private realurl As String = "^(ht|f)tp(s?)\:\/\/[0-9a-zA-Z]([-.\w]*[0-9a-zA-Z])*(:[0-9]*)*(\/?)([a-zA-Z0-9\-\.\?\,\'\/\\\+&%\$#_]*)?$"
    ''' <summary>
    ''' Starts at 1, so the first timer tick fetches once and raises it to 2; the second tick sees 2
    ''' and stops the timer. The result is a single automatic fetch about one second after load.
    ''' </summary>
    Private Cnt As Integer = 1 '用于定时查询参数，仅首次打开启动
    Private StartTimer As Timer '自动获取参数定时器
    ''' <summary>
    ''' The caller must set this before the form loads. Only when it is False does FrmIP_Load create
    ''' the auto-fetch timer.
    ''' </summary>
    Public IsDiect As Boolean = True '表示不是通过电脑直连方式进入，默认是通过tcp进入

    ''' <summary>
    ''' Fills both combos, choosing item 0 in each, before IsStart is set, so the change handlers
    ''' skip those first selections.
    ''' </summary>
    Private Sub FrmIP_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = FrmMain.Icon
        Call LoadComboIP(IPModeStr, 0) '加载IP获取方式下拉菜单
        Call LoadComboMode(ClsPub.WorkMode, 0) '加载工作模式下拉菜单

        ' The upgrade button shows only when ClsPub.SetMode is 1; every other value hides it.
        If ClsPub.SetMode = 1 Then '表示当前是电脑直连设置连接，需要显示刷机模式
            BntUpgrade.Visible = True
        Else
            BntUpgrade.Visible = False
        End If
        IsStart = True

        ' With the default IsDiect = True no timer exists, StartTimer stays Nothing, and
        ' parameters load only when Refresh is pressed.
        If IsDiect = False Then
            StartTimer = New Timer
            AddHandler StartTimer.Tick, AddressOf StartTimer_Tick
            StartTimer.Interval = 1000 '每秒一次
            StartTimer.Enabled = True
        End If
    End Sub
    Private Sub FrmIP_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Close()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Handler added in FrmIP_Load. It calls GetPara at most once per form instance; see Cnt.
    ''' </summary>
    Private Sub StartTimer_Tick(sender As Object, e As System.EventArgs)
        If Cnt > 1 Then
            StartTimer.Enabled = False
            Exit Sub
        End If
        Cnt = Cnt + 1
        Call GetPara()
    End Sub
    ''' <summary>
    ''' Stops any pending automatic fetch so it cannot run a second GetPara after this manual one.
    ''' </summary>
    Private Sub BntFlash_Click(sender As System.Object, e As System.EventArgs) Handles BntFlash.Click
        If StartTimer IsNot Nothing Then
            If StartTimer.Enabled = True Then
                StartTimer.Enabled = False
            End If
        End If
        Call GetPara()
    End Sub
    ''' <summary>
    ''' Checks the device IP text, then passes it to ClsPub.CheckServerIp with port 502, then
    ''' requests the block. Any failure, including an exception, disables every save button. The
    ''' form controls are filled only when the block contains both section markers.
    ''' </summary>
    Public Sub GetPara()
        Try

            If TxtWIFIP.Text = "" Then
                MsgBox("请输入设备IP！", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If

            If CheckIP(TxtWIFIP.Text, realip) = False Then
                MsgBox("设备IP格式不对！", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If

            If ClsPub.CheckServerIp(TxtWIFIP.Text, 502) = False Then
                ParaStr = ""
                MsgBox("连接设备失败，请点击【刷新】重试！", MsgBoxStyle.Critical, "失败")
                BntIP.Enabled = False
                BntCOM.Enabled = False
                BntHttp.Enabled = False
                BntMqtt.Enabled = False
                BntTCP.Enabled = False
                BntUpgrade.Enabled = False
                StartTimer.Enabled = False
                Exit Sub
            End If
            ' An empty reply is treated as failure. ParaStr keeps that empty string, so later save
            ' handlers stop at their section-marker check.
            ParaStr = ClsPub.MyClient.SendDataShort("dtuget=allparameter")
            If ParaStr = "" Then
                MsgBox("获取到设备参数，请点击【刷新】重试！", MsgBoxStyle.Critical, "失败")
                BntIP.Enabled = False
                BntCOM.Enabled = False
                BntHttp.Enabled = False
                BntMqtt.Enabled = False
                BntTCP.Enabled = False
                BntUpgrade.Enabled = False
                Exit Sub
            End If

            If InStr(ParaStr, "[Function]") = 0 Or InStr(ParaStr, "[Upload]") = 0 Then
                MsgBox("设备参数错误，请点击【刷新】重试！", MsgBoxStyle.Critical, "失败")
                BntIP.Enabled = False
                BntCOM.Enabled = False
                BntHttp.Enabled = False
                BntMqtt.Enabled = False
                BntTCP.Enabled = False
                BntUpgrade.Enabled = False
                Exit Sub
            End If

            ' GetIniInfo returns a String, and it is implicitly converted on assignment to
            ' SelectedIndex. A non-numeric value, or one other than 0 or 1, throws and falls into
            ' the Catch.
            Dim IsDHCP As String = ClsPub.GetIniInfo("IsDHCP", ParaStr)
            CBIPMode.SelectedIndex = IsDHCP
            ' Static mode takes the mask and gateway from the block. TxtIP is always copied from
            ' the connection IP, not from the stored StaIP.
            If IsDHCP = 0 Then
                CBIPMode.SelectedIndex = 0
                TxtIP.Text = TxtWIFIP.Text
                TxtMask.Text = ClsPub.GetIniInfo("StaMask", ParaStr)
                TxtGW.Text = ClsPub.GetIniInfo("StaGw", ParaStr)
            Else
                TxtIP.Text = TxtWIFIP.Text
                CBIPMode.SelectedIndex = 1
                TxtMask.Text = "255.255.255.0"
                TxtGW.Text = ClsPub.GetIniInfo("StaGw", ParaStr)
            End If

            Dim mode As String = ClsPub.GetIniInfo("IsHttp", ParaStr)
            ' This assignment raises CBMode_SelectedIndexChanged, which fills the panel fields
            ' from ParaStr, so ParaStr must already hold the new block; clearing the index first
            ' makes it raise the event for the mode already shown too. A non-numeric value or one
            ' outside the combo's items throws here and lands in the Catch, which disables every
            ' save button.
            CBMode.SelectedIndex = -1
            CBMode.SelectedIndex = mode

            BntIP.Enabled = True
            BntCOM.Enabled = True
            BntHttp.Enabled = True
            BntMqtt.Enabled = True
            BntTCP.Enabled = True

            BntUpgrade.Enabled = True

        Catch ex As Exception
            BntIP.Enabled = False
            BntCOM.Enabled = False
            BntHttp.Enabled = False
            BntMqtt.Enabled = False
            BntTCP.Enabled = False
            BntUpgrade.Enabled = False
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the CBIPMode items with the given array and always selects item 0. A Nothing or
    ''' empty array leaves the combo unchanged.
    ''' </summary>
    Private Sub LoadComboIP(ByVal str() As String, ByVal slt As Integer)
        If str Is Nothing Then Exit Sub
        If str.Length = 0 Then Exit Sub
        With CBIPMode
            .Items.Clear()
            For i As Integer = 0 To str.Length - 1
                .Items.Add(str(i))
            Next
            .SelectedIndex = 0
        End With
    End Sub
    ''' <summary>
    ''' A DHCP selection (index 1) locks the mask and gateway boxes; index 0 unlocks them.
    ''' </summary>
    Private Sub CBIPMode_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CBIPMode.SelectedIndexChanged
        If IsStart = False Then Exit Sub
        If CBIPMode.SelectedIndex = 1 Then
            TxtMask.Enabled = False
            TxtGW.Enabled = False
        Else
            TxtMask.Enabled = True
            TxtGW.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Same as LoadComboIP but for CBMode, whose items come from ClsPub.WorkMode.
    ''' </summary>
    Private Sub LoadComboMode(ByVal str() As String, ByVal slt As Integer)
        If str Is Nothing Then Exit Sub
        If str.Length = 0 Then Exit Sub
        With CBMode
            .Items.Clear()
            For i As Integer = 0 To str.Length - 1
                .Items.Add(str(i))
            Next
            .SelectedIndex = 0
        End With
    End Sub
    ''' <summary>
    ''' Shows exactly one panel for indices 0–4, moves it to (400, 60), and hides the other four.
    ''' Each branch re-reads its fields from ParaStr, so switching modes discards unsaved edits in
    ''' that panel.
    ''' </summary>
    Private Sub CBMode_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CBMode.SelectedIndexChanged
        If IsStart = False Then Exit Sub
        If CBMode.SelectedIndex = 0 Then '模式0，通过串口发送数据
            PnlCOM.Visible = True
            PnlCOM.Location = New System.Drawing.Point(400, 60)
            PnlHttp.Visible = False
            PnlMqtt.Visible = False
            PnlHJ212.Visible = False
            PnlTCP.Visible = False
            ' The stored text is converted to a number and then to Boolean: "0" clears the box and
            ' any other number checks it.
            CheckIsMod.Checked = Int(ClsPub.GetIniInfo("IsModTcp", ParaStr))
        ElseIf CBMode.SelectedIndex = 1 Then '模式1，通过HTTP上报
            PnlCOM.Visible = False
            PnlHttp.Visible = True
            PnlHttp.Location = New System.Drawing.Point(400, 60)
            PnlMqtt.Visible = False
            PnlHJ212.Visible = False
            PnlTCP.Visible = False

            ' "User" is shared: HTTP shows it as the token and MQTT shows it as the user name, so
            ' saving either mode changes what the other displays.
            TxtUrl.Text = ClsPub.GetIniInfo("HttpUrl", ParaStr)
            TxtToken.Text = ClsPub.GetIniInfo("User", ParaStr)
            CheckTime1.Checked = Int(ClsPub.GetIniInfo("IsTime", ParaStr))
            ' Assigning to NumericUpDown.Value converts the text to Decimal. A value outside the
            ' control's Minimum/Maximum throws ArgumentOutOfRangeException.
            NumPeriode1.Value = ClsPub.GetIniInfo("UploadPeriode", ParaStr)
        ElseIf CBMode.SelectedIndex = 2 Then
            PnlCOM.Visible = False
            PnlHttp.Visible = False
            PnlMqtt.Visible = True
            PnlMqtt.Location = New System.Drawing.Point(400, 60)
            PnlHJ212.Visible = False
            PnlTCP.Visible = False

            TxtMqttSvr.Text = ClsPub.GetIniInfo("MqttSvr", ParaStr)
            NumMqttPort.Value = ClsPub.GetIniInfo("MqttPort", ParaStr)
            TxtTopic.Text = ClsPub.GetIniInfo("Topic", ParaStr)
            TxtMqttUser.Text = ClsPub.GetIniInfo("User", ParaStr)
            TxtMqttPwd.Text = ClsPub.GetIniInfo("Password", ParaStr)
            CheckTime2.Checked = Int(ClsPub.GetIniInfo("IsTime", ParaStr))
            NumPeriode2.Value = ClsPub.GetIniInfo("UploadPeriode", ParaStr)
        ElseIf CBMode.SelectedIndex = 3 Then
            ' Index 3 only switches the visible panel; no fields are loaded from ParaStr for it.
            PnlCOM.Visible = False
            PnlHttp.Visible = False
            PnlMqtt.Visible = False
            PnlHJ212.Visible = True
            PnlHJ212.Location = New System.Drawing.Point(400, 60)
            PnlTCP.Visible = False
        ElseIf CBMode.SelectedIndex = 4 Then
            PnlCOM.Visible = False
            PnlHttp.Visible = False
            PnlMqtt.Visible = False
            PnlHJ212.Visible = False
            PnlTCP.Visible = True
            PnlTCP.Location = New System.Drawing.Point(400, 60)
            ' TCP mode reuses the MqttSvr and MqttPort keys, matching what BntTCP_Click writes.
            TxtTcpSvr.Text = ClsPub.GetIniInfo("MqttSvr", ParaStr)
            NumTcpPort.Value = ClsPub.GetIniInfo("MqttPort", ParaStr)
            NumPeriode4.Value = ClsPub.GetIniInfo("UploadPeriode", ParaStr)
        End If
    End Sub
    ''' <summary>
    ''' Saves network settings. Only static mode validates IP, mask and gateway; DHCP mode writes
    ''' just IsDHCP, and the StaIP, StaMask and StaGw already in the block stay as they were.
    ''' </summary>
    Private Sub BntIP_Click(sender As System.Object, e As System.EventArgs) Handles BntIP.Click
        If CBIPMode.SelectedIndex = 0 Then
            If TxtIP.Text = "" Then
                MsgBox("请输入需配置的IP！", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            If TxtMask.Text = "" Then
                MsgBox("请输入需配置的子网掩码！", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            If TxtGW.Text = "" Then
                MsgBox("请输入需配置的网关IP！", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            If CheckIP(TxtIP.Text, realip) = False Then
                MsgBox("IP格式不对！", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            If CheckIP(TxtMask.Text, realip) = False Then
                MsgBox("子网掩码格式不对！", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            If CheckIP(TxtGW.Text, realip) = False Then
                MsgBox("网关IP格式不对！", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
        End If

        If MsgBox("是否修改WIFI网络参数？", MsgBoxStyle.OkCancel, "提示") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        ' If ParaStr is empty, InStr returns 0 here, so the handler stops before anything is
        ' written or sent.
        If InStr(ParaStr, "[Function]") = 0 Or InStr(ParaStr, "[Upload]") = 0 Then
            MsgBox("下发数据不正确！", MsgBoxStyle.Critical, "错误")
            Exit Sub
        End If

        If Not ParaStr = "" Then
            ParaStr = ClsPub.WriteInfo(ParaStr, "IsDHCP", CBIPMode.SelectedIndex)

            If CBIPMode.SelectedIndex = 0 Then ParaStr = ClsPub.WriteInfo(ParaStr, "StaIP", TxtIP.Text)
            If CBIPMode.SelectedIndex = 0 Then ParaStr = ClsPub.WriteInfo(ParaStr, "StaMask", TxtMask.Text)
            If CBIPMode.SelectedIndex = 0 Then ParaStr = ClsPub.WriteInfo(ParaStr, "StaGw", TxtGW.Text)

        End If

        ' The same sequence closes every save handler. The whole patched block is sent, and an
        ' empty reply means failure and keeps the form open. On success the restart command is
        ' sent, the row titled with this form's text is removed from FrmMain's list, and the form
        ' closes after a one-second pause.
        If ClsPub.CheckServerIp(TxtWIFIP.Text, 502) Then
            Dim Tmp As String = "dtuset=allparameter=" & ParaStr
            Dim Rtn As String = ClsPub.MyClient.SendDataShort(Tmp)
            If Rtn = "" Then
                MsgBox("连接失败，请重试！", MsgBoxStyle.Critical, "失败")
                Exit Sub
            End If

            MsgBox("下发成功！将关闭本窗口！")
            Rtn = ClsPub.MyClient.SendDataShort("dtuset=restart")

            FrmMain.DelLineLV(Me.Text)

            Threading.Thread.Sleep(1000)
            Me.Close()
        Else
            MsgBox("连接失败，请重试！", MsgBoxStyle.Critical, "失败")
        End If

    End Sub
    ''' <summary>
    ''' Writes the selected mode index as IsHttp whatever panel is showing. Only IsModTcp is taken
    ''' from the controls.
    ''' </summary>
    Private Sub BntCOM_Click(sender As System.Object, e As System.EventArgs) Handles BntCOM.Click
        If MsgBox("是否修改通讯方式？", MsgBoxStyle.OkCancel, "提示") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        If InStr(ParaStr, "[Function]") = 0 Or InStr(ParaStr, "[Upload]") = 0 Then
            MsgBox("下发数据不正确！", MsgBoxStyle.Critical, "错误")
            Exit Sub
        End If

        If Not ParaStr = "" Then
            ParaStr = ClsPub.WriteInfo(ParaStr, "IsHttp", CBMode.SelectedIndex)
            ' VB converts True to -1, so a checked box is written as -1 and an unchecked box as 0.
            ParaStr = ClsPub.WriteInfo(ParaStr, "IsModTcp", Int(CheckIsMod.Checked))
        End If

        If ClsPub.CheckServerIp(TxtWIFIP.Text, 502) Then
            Dim Tmp As String = "dtuset=allparameter=" & ParaStr
            Dim Rtn As String = ClsPub.MyClient.SendDataShort(Tmp)
            If Rtn = "" Then
                MsgBox("连接失败，请重试！", MsgBoxStyle.Critical, "失败")
                Exit Sub
            End If

            MsgBox("下发成功！将关闭本窗口！")
            Rtn = ClsPub.MyClient.SendDataShort("dtuset=restart")

            FrmMain.DelLineLV(Me.Text)
            Threading.Thread.Sleep(1000)
            Me.Close()
        Else
            MsgBox("连接失败，请重试！", MsgBoxStyle.Critical, "失败")
        End If
    End Sub
    Private Sub BntHttp_Click(sender As System.Object, e As System.EventArgs) Handles BntHttp.Click
        If TxtUrl.Text = "" Then
            MsgBox("请输入上报网址！", MsgBoxStyle.Critical, "错误")
            Exit Sub
        End If
        ' The address is rejected only if it matches none of the three patterns: a bare IP, a
        ' domain, or a full URL.
        If CheckIP(TxtUrl.Text, realip) = False And CheckIP(TxtUrl.Text, realdomain) = False And CheckIP(TxtUrl.Text, realurl) = False Then
            MsgBox("上报网址格式不对！", MsgBoxStyle.Critical, "错误")
            Exit Sub
        End If

        If MsgBox("是否修改http上报参数？", MsgBoxStyle.OkCancel, "提示") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        If InStr(ParaStr, "[Function]") = 0 Or InStr(ParaStr, "[Upload]") = 0 Then
            MsgBox("下发数据不正确！", MsgBoxStyle.Critical, "错误")
            Exit Sub
        End If

        If Not ParaStr = "" Then
            ParaStr = ClsPub.WriteInfo(ParaStr, "IsHttp", CBMode.SelectedIndex)

            If InStr(TxtUrl.Text, "://") = 0 Then
                ParaStr = ClsPub.WriteInfo(ParaStr, "HttpUrl", "http://" & TxtUrl.Text)
            Else
                ParaStr = ClsPub.WriteInfo(ParaStr, "HttpUrl", TxtUrl.Text)
            End If

            ' With the token box unchecked, the existing User value in the block is left
            ' unchanged.
            If CheckToken.Checked = True Then
                ParaStr = ClsPub.WriteInfo(ParaStr, "User", TxtToken.Text)
            End If

            ParaStr = ClsPub.WriteInfo(ParaStr, "IsTime", Int(CheckTime1.Checked))
            ParaStr = ClsPub.WriteInfo(ParaStr, "UploadPeriode", NumPeriode1.Value)
        End If

        If ClsPub.CheckServerIp(TxtWIFIP.Text, 502) Then
            Dim Tmp As String = "dtuset=allparameter=" & ParaStr
            Dim Rtn As String = ClsPub.MyClient.SendDataShort(Tmp)
            If Rtn = "" Then
                MsgBox("连接失败，请重试！", MsgBoxStyle.Critical, "失败")
                Exit Sub
            End If

            MsgBox("下发成功！将关闭本窗口，进入Http上报模式！")
            Rtn = ClsPub.MyClient.SendDataShort("dtuset=restart")

            FrmMain.DelLineLV(Me.Text)
            Threading.Thread.Sleep(1000)
            Me.Close()
        Else
            MsgBox("连接失败，请重试！", MsgBoxStyle.Critical, "失败")
        End If
    End Sub
    ''' <summary>
    ''' The server must be a bare IP or domain; unlike the HTTP address, a URL with a scheme is
    ''' rejected.
    ''' </summary>
    Private Sub BntMqtt_Click(sender As System.Object, e As System.EventArgs) Handles BntMqtt.Click
        If TxtMqttSvr.Text = "" Then
            MsgBox("请输入MQTT服务器地址！", MsgBoxStyle.Critical, "错误")
            Exit Sub
        End If
        If TxtTopic.Text = "" Then
            MsgBox("请输入设备发布TOPIC内容！", MsgBoxStyle.Critical, "错误")
            Exit Sub
        End If
        If CheckIP(TxtMqttSvr.Text, realip) = False And CheckIP(TxtMqttSvr.Text, realdomain) = False Then
            MsgBox("MQTT服务器地址格式不对！", MsgBoxStyle.Critical, "错误")
            Exit Sub
        End If

        If MsgBox("是否修改MQTT上报参数？", MsgBoxStyle.OkCancel, "提示") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        If InStr(ParaStr, "[Function]") = 0 Or InStr(ParaStr, "[Upload]") = 0 Then
            MsgBox("下发数据不正确！", MsgBoxStyle.Critical, "错误")
            Exit Sub
        End If

        If Not ParaStr = "" Then
            ParaStr = ClsPub.WriteInfo(ParaStr, "IsHttp", CBMode.SelectedIndex)

            ParaStr = ClsPub.WriteInfo(ParaStr, "MqttSvr", TxtMqttSvr.Text)
            ParaStr = ClsPub.WriteInfo(ParaStr, "MqttPort", NumMqttPort.Value)
            ParaStr = ClsPub.WriteInfo(ParaStr, "Topic", TxtTopic.Text)
            ParaStr = ClsPub.WriteInfo(ParaStr, "User", TxtMqttUser.Text)
            ParaStr = ClsPub.WriteInfo(ParaStr, "Password", TxtMqttPwd.Text)
            ParaStr = ClsPub.WriteInfo(ParaStr, "IsTime", Int(CheckTime2.Checked))
            ParaStr = ClsPub.WriteInfo(ParaStr, "UploadPeriode", NumPeriode2.Value)

        End If

        If ClsPub.CheckServerIp(TxtWIFIP.Text, 502) Then
            Dim Tmp As String = "dtuset=allparameter=" & ParaStr
            Dim Rtn As String = ClsPub.MyClient.SendDataShort(Tmp)
            If Rtn = "" Then
                MsgBox("连接失败，请重试！", MsgBoxStyle.Critical, "失败")
                Exit Sub
            End If

            MsgBox("下发成功！将关闭本窗口，进入MQTT上报模式！")
            Rtn = ClsPub.MyClient.SendDataShort("dtuset=restart")

            FrmMain.DelLineLV(Me.Text)
            Threading.Thread.Sleep(1000)
            Me.Close()
        Else
            MsgBox("连接失败，请重试！", MsgBoxStyle.Critical, "失败")
        End If
    End Sub
    Private Sub BntTCP_Click(sender As System.Object, e As System.EventArgs) Handles BntTCP.Click
        If TxtTcpSvr.Text = "" Then
            MsgBox("请输入TCP服务器地址！", MsgBoxStyle.Critical, "错误")
            Exit Sub
        End If

        If CheckIP(TxtTcpSvr.Text, realip) = False And CheckIP(TxtTcpSvr.Text, realdomain) = False Then
            MsgBox("TCP服务器地址格式不对！", MsgBoxStyle.Critical, "错误")
            Exit Sub
        End If

        If MsgBox("是否修改TCP上报参数？", MsgBoxStyle.OkCancel, "提示") = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        If InStr(ParaStr, "[Function]") = 0 Or InStr(ParaStr, "[Upload]") = 0 Then
            MsgBox("下发数据不正确！", MsgBoxStyle.Critical, "错误")
            Exit Sub
        End If

        If Not ParaStr = "" Then
            ParaStr = ClsPub.WriteInfo(ParaStr, "IsHttp", CBMode.SelectedIndex)

            ' The TCP server and port go into the MqttSvr and MqttPort keys, which CBMode index 4
            ' reads back.
            ParaStr = ClsPub.WriteInfo(ParaStr, "MqttSvr", TxtTcpSvr.Text)
            ParaStr = ClsPub.WriteInfo(ParaStr, "MqttPort", NumTcpPort.Value)
            ParaStr = ClsPub.WriteInfo(ParaStr, "UploadPeriode", NumPeriode4.Value)

        End If

        If ClsPub.CheckServerIp(TxtWIFIP.Text, 502) Then
            Dim Tmp As String = "dtuset=allparameter=" & ParaStr
            Dim Rtn As String = ClsPub.MyClient.SendDataShort(Tmp)
            If Rtn = "" Then
                MsgBox("连接失败，请重试！", MsgBoxStyle.Critical, "失败")
                Exit Sub
            End If

            MsgBox("下发成功！将关闭本窗口，进入TCP上报模式！")
            Rtn = ClsPub.MyClient.SendDataShort("dtuset=restart")

            FrmMain.DelLineLV(Me.Text)
            Threading.Thread.Sleep(1000)
            Me.Close()
        Else
            MsgBox("连接失败，请重试！", MsgBoxStyle.Critical, "失败")
        End If
    End Sub
    ''' <summary>
    ''' Writes IsCom = 0 and sends the block without asking for confirmation and without the
    ''' section-marker check the other save handlers use.
    ''' </summary>
    Private Sub BntUpgrade_Click(sender As System.Object, e As System.EventArgs) Handles BntUpgrade.Click
        If Not ParaStr = "" Then
            ParaStr = ClsPub.WriteInfo(ParaStr, "IsCom", 0)
        End If

        If ClsPub.CheckServerIp(TxtWIFIP.Text, 502) Then
            Dim Tmp As String = "dtuset=allparameter=" & ParaStr
            Dim Rtn As String = ClsPub.MyClient.SendDataShort(Tmp)
            If Rtn = "" Then
                MsgBox("连接失败，请重试！", MsgBoxStyle.Critical, "失败")
                Exit Sub
            End If

            MsgBox("下发成功！进入刷机模式！")
            Rtn = ClsPub.MyClient.SendDataShort("dtuset=restart")

            FrmMain.DelLineLV(Me.Text)
            Threading.Thread.Sleep(1000)
            Me.Close()
        Else
            MsgBox("连接失败，请重试！", MsgBoxStyle.Critical, "失败")
        End If
    End Sub
    ''' <summary>
    ''' Empty input returns False without running the regex. All three patterns are anchored with ^
    ''' and $, so the whole string must match.
    ''' </summary>
    Private Function CheckIP(ByVal str As String, ByVal realtxt As String) As Boolean
        If str = "" Then Return False
        Dim mc As Match = Regex.Match(str, realtxt)
        If mc.Success = True Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Besides showing or hiding the box, this checkbox decides whether BntHttp_Click writes the
    ''' token into User.
    ''' </summary>
    Private Sub CheckToken_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckToken.CheckedChanged
        If CheckToken.Checked = True Then
            TxtToken.Visible = True
        Else
            TxtToken.Visible = False
        End If
    End Sub
End Class
