Imports System.Threading.Tasks

''' <summary>FrmIP, opened from 参数设置 in the list's menu or from 直接配置 on the toolbar.</summary>
Public Class ParameterTests
    Inherits ProgramTest
    ''' <summary>
    ''' The Open helpers set Ip and Dialog. Save and CloseIp finish Dialog, so each test must open
    ''' FrmIP before using them.
    ''' </summary>
    Private Ip As FrmIP
    Private Dialog As Task

    Private Sub OpenFromList(ByVal row As Integer)
        Search()
        ClickRow(row)
        Dialog = Ui.Post(Sub() Main.SetPara.PerformClick())
        Ip = CType(Ui.WaitFor(Function(f) TypeOf f Is FrmIP), FrmIP)
        ' BntIP becomes enabled once a read has succeeded, as the read-error test shows it stays
        ' off otherwise. The wait polls 50 times at 100 ms, up to five seconds.
        For i As Integer = 1 To 50
            If Ui.Run(Function() Ip.BntIP.Enabled) Then Exit Sub
            Threading.Thread.Sleep(100)
        Next
        Throw New TimeoutException("the parameters were not read")
    End Sub

    Private Sub OpenDirect(ByVal address As String)
        Dialog = Ui.Post(Sub() Main.TSTCPSet.PerformClick())
        Ip = CType(Ui.WaitFor(Function(f) TypeOf f Is FrmIP), FrmIP)
        ' A direct opening reads nothing until Read clicks BntFlash.
        Ui.Run(Sub() Ip.TxtWIFIP.Text = address)
    End Sub

    Private Sub Read()
        Ui.Run(Sub() Ip.BntFlash.PerformClick())
    End Sub

    ''' <summary>Clicks a save button, answers its boxes with OK and waits for the window to close.</summary>
    Private Function Save(ByVal button As Func(Of Button), ByVal boxes As Integer) As String()
        Dim texts = Ui.Answered(Sub() button().PerformClick(), boxes)
        ' Dialog is finished right after the boxes, so each save is expected to close FrmIP by
        ' itself.
        Ui.Finish(Dialog)
        Return texts
    End Function

    Private Sub CloseIp()
        Ui.Run(Sub() Ip.Close())
        Ui.Finish(Dialog)
    End Sub

    Private Function SaveButtons() As Boolean()
        Return Ui.Run(Function() {Ip.BntIP.Enabled, Ip.BntCOM.Enabled, Ip.BntHttp.Enabled, Ip.BntMqtt.Enabled, Ip.BntTCP.Enabled})
    End Function

    <Fact>
    Public Sub ReadFromTheListFillsDhcpAndTheModbusAndMqttPanels()
        For Each kv In {"IsModTcp=1", "MqttSvr=mq.example.com", "MqttPort=1884", "Topic=t/1", "User=u1", "Password=p1", "IsTime=1", "UploadPeriode=30"}
            ' The keys are set on Device(1), because row 1 is 127.0.0.3.
            Device(1).SetValue(kv.Split("="c)(0), kv.Split("="c)(1))
        Next
        OpenFromList(1)
        Assert.Equal({"AC:CF:23:00:00:03", "DHCP", "127.0.0.3", "255.255.255.0", "127.0.0.1", "串口服务器"},
                     Ui.Run(Function() {Ip.Text, Ip.CBIPMode.Text, Ip.TxtIP.Text, Ip.TxtMask.Text, Ip.TxtGW.Text, Ip.CBMode.Text}))
        Assert.Equal({True, True}, Ui.Run(Function() {Ip.PnlCOM.Visible, Ip.CheckIsMod.Checked}))
        ' Index 2 selects the MQTT panel. The values are turned into strings so that mixed types
        ' fit one expected array.
        Ui.Run(Sub() Ip.CBMode.SelectedIndex = 2)
        Assert.Equal({"True", "mq.example.com", "1884", "t/1", "u1", "p1", "True", "30"},
                     Ui.Run(Function() {Ip.PnlMqtt.Visible.ToString(), Ip.TxtMqttSvr.Text, Ip.NumMqttPort.Value.ToString(), Ip.TxtTopic.Text,
                                        Ip.TxtMqttUser.Text, Ip.TxtMqttPwd.Text, Ip.CheckTime2.Checked.ToString(), Ip.NumPeriode2.Value.ToString()}))
        Assert.False(Ui.Run(Function() Ip.TxtWIFIP.Enabled))
        CloseIp()
    End Sub

    <Fact>
    Public Sub DirectReadFillsStaticAndEachModesPanel()
        ' The TCP panel is later expected to show the MqttSvr and MqttPort values. The single
        ' UploadPeriode of 45 is expected in both NumPeriode1 and NumPeriode4.
        For Each kv In {"IsDHCP=0", "StaMask=255.255.0.0", "StaGw=127.0.0.254", "IsHttp=1", "HttpUrl=http://h.example.com/up",
                        "User=tok", "IsTime=0", "UploadPeriode=45", "MqttSvr=tcp.example.com", "MqttPort=9000"}
            Device(0).SetValue(kv.Split("="c)(0), kv.Split("="c)(1))
        Next
        OpenDirect("127.0.0.2")
        Read()
        Assert.Equal({"静态IP", "127.0.0.2", "255.255.0.0", "127.0.0.254", "Http上报"},
                     Ui.Run(Function() {Ip.CBIPMode.Text, Ip.TxtIP.Text, Ip.TxtMask.Text, Ip.TxtGW.Text, Ip.CBMode.Text}))
        Assert.Equal({"True", "http://h.example.com/up", "tok", "False", "45"},
                     Ui.Run(Function() {Ip.PnlHttp.Visible.ToString(), Ip.TxtUrl.Text, Ip.TxtToken.Text, Ip.CheckTime1.Checked.ToString(), Ip.NumPeriode1.Value.ToString()}))
        Ui.Run(Sub() Ip.CBMode.SelectedIndex = 4)
        Assert.Equal({"True", "tcp.example.com", "9000", "45"},
                     Ui.Run(Function() {Ip.PnlTCP.Visible.ToString(), Ip.TxtTcpSvr.Text, Ip.NumTcpPort.Value.ToString(), Ip.NumPeriode4.Value.ToString()}))
        ' Index 3 shows the HJ212 panel and hides the TCP one.
        Ui.Run(Sub() Ip.CBMode.SelectedIndex = 3)
        Assert.Equal({True, False}, Ui.Run(Function() {Ip.PnlHJ212.Visible, Ip.PnlTCP.Visible}))
        CloseIp()
    End Sub

    <Fact>
    Public Sub ReadErrorsGiveTheirBoxesAndLeaveSavingOff()
        Device(0).Block = "[Network]" & vbCrLf & "IsDHCP=1" & vbCrLf
        OpenDirect("")
        Dim texts As New List(Of String)
        For Each address In {"", "127.0.0", "127.0.0.9", "127.0.0.2"}
            Ui.Run(Sub() Ip.TxtWIFIP.Text = address)
            texts.AddRange(Ui.Answered(Sub() Ip.BntFlash.PerformClick(), 1))
            Assert.Equal({False, False, False, False, False}, SaveButtons())
        Next
        Assert.Equal({"请输入设备IP！", "设备IP格式不对！", "连接设备失败，请点击【刷新】重试！", "设备参数错误，请点击【刷新】重试！"}, texts)
        CloseIp()
    End Sub

    <Fact>
    Public Sub IpModeSwitchesMaskAndGatewayAndTokenBoxShowsTokenField()
        OpenDirect("127.0.0.2")
        Read()
        Dim state = Function() Ui.Run(Function() {Ip.TxtMask.Enabled, Ip.TxtGW.Enabled, Ip.TxtToken.Visible})
        Ui.Run(Sub()
                   ' SelectedIndex 1 of CBIPMode is DHCP, which disables mask and gateway. Ticking
                   ' CheckToken shows the token box.
                   Ip.CBMode.SelectedIndex = 1
                   Ip.CBIPMode.SelectedIndex = 1
                   Ip.CheckToken.Checked = True
               End Sub)
        Assert.Equal({False, False, True}, state())
        Ui.Run(Sub()
                   Ip.CBIPMode.SelectedIndex = 0
                   Ip.CheckToken.Checked = False
               End Sub)
        Assert.Equal({True, True, False}, state())
        CloseIp()
    End Sub

    <Fact>
    Public Sub SaveStaticNetworkMovesTheDeviceAndDropsItsRow()
        ' Device(0) is made static at 127.0.0.5. Device.Restart then listens on that address, and
        ' its row leaves the list.
        OpenFromList(0)
        Ui.Run(Sub()
                   Ip.CBIPMode.SelectedIndex = 0
                   Ip.TxtIP.Text = "127.0.0.5"
                   Ip.TxtMask.Text = "255.0.0.0"
                   Ip.TxtGW.Text = "127.0.0.1"
               End Sub)
        Assert.Equal({"是否修改WIFI网络参数？", "下发成功！将关闭本窗口！"}, Save(Function() Ip.BntIP, 2))
        Assert.Equal({"AC:CF:23:00:00:03"}, Ui.Run(Function() Main.LVList.Items.Cast(Of ListViewItem).Select(Function(r) r.Text).ToArray()))
        ' DeviceStub.Receive answers in the order of its Devices list, so the moved device still
        ' comes first.
        Assert.Equal({"127.0.0.5", "127.0.0.3"}, Search().Select(Function(r) r(1)))
    End Sub

    <Fact>
    Public Sub SaveDhcpFromDirectConfigurationReturnsTheDeviceToItsAddress()
        Device(0).SetValue("IsDHCP", "0")
        Device(0).SetValue("StaIP", "127.0.0.6")
        Device(0).Answer("dtuset=restart")
        OpenDirect("127.0.0.6")
        Read()
        Ui.Run(Sub() Ip.CBIPMode.SelectedIndex = 1)
        Assert.Equal({"是否修改WIFI网络参数？", "下发成功！将关闭本窗口！"}, Save(Function() Ip.BntIP, 2))
        Assert.Equal({"1", "127.0.0.2"}, {Device(0).Value("IsDHCP"), Device(0).Address})
    End Sub

    <Fact>
    Public Sub SaveSerialServerWithModbusShowsInTheNextSearchAndRead()
        Device(0).SetValue("IsHttp", "1")
        OpenDirect("127.0.0.2")
        Read()
        Ui.Run(Sub()
                   Ip.CBMode.SelectedIndex = 0
                   Ip.CheckIsMod.Checked = True
               End Sub)
        Assert.Equal({"是否修改通讯方式？", "下发成功！将关闭本窗口！"}, Save(Function() Ip.BntCOM, 2))
        Dim row = Search()(0)
        Assert.Equal("串口服务器", row(7))
        ' Column 8 is IsModTcp, and it is checked only for being different from "0".
        Assert.NotEqual("0", row(8))
        OpenDirect("127.0.0.2")
        Read()
        Assert.True(Ui.Run(Function() Ip.CheckIsMod.Checked))
    End Sub

    <Fact>
    Public Sub SaveHttpAddsTheSchemeAndWritesTheTickedToken()
        OpenDirect("127.0.0.2")
        Read()
        Ui.Run(Sub()
                   Ip.CBMode.SelectedIndex = 1
                   Ip.TxtUrl.Text = "data.example.com"
                   Ip.CheckToken.Checked = True
                   Ip.TxtToken.Text = "tok9"
                   Ip.CheckTime1.Checked = True
                   Ip.NumPeriode1.Value = 120
               End Sub)
        Assert.Equal({"是否修改http上报参数？", "下发成功！将关闭本窗口，进入Http上报模式！"}, Save(Function() Ip.BntHttp, 2))
        Assert.Equal({"1", "http://data.example.com", "tok9", "120"},
                     {"IsHttp", "HttpUrl", "User", "UploadPeriode"}.Select(Function(k) Device(0).Value(k)))
        ' IsTime is only required to differ from "0".
        Assert.NotEqual("0", Device(0).Value("IsTime"))
    End Sub

    <Fact>
    Public Sub SaveHttpChecksTheAddressAndKeepsTheTokenWhenUnticked()
        Device(0).SetValue("User", "kept")
        OpenDirect("127.0.0.2")
        Read()
        Ui.Run(Sub() Ip.CBMode.SelectedIndex = 1)
        ' A bare host is accepted with the scheme added, but a host with a path and no scheme is
        ' rejected.
        For Each bad In {"", "data.example.com/upload"}
            Ui.Run(Sub() Ip.TxtUrl.Text = bad)
            Assert.Equal({If(bad = "", "请输入上报网址！", "上报网址格式不对！")}, Ui.Answered(Sub() Ip.BntHttp.PerformClick(), 1))
        Next
        Ui.Run(Sub()
                   Ip.TxtUrl.Text = "https://h2.example.com/up"
                   ' With the token unticked, the typed text is not written, and User keeps
                   ' "kept".
                   Ip.CheckToken.Checked = False
                   Ip.TxtToken.Text = "lost"
               End Sub)
        Save(Function() Ip.BntHttp, 2)
        Assert.Equal({"https://h2.example.com/up", "kept"}, {Device(0).Value("HttpUrl"), Device(0).Value("User")})
    End Sub

    <Fact>
    Public Sub SaveMqttWritesItsKeys()
        OpenDirect("127.0.0.2")
        Read()
        Ui.Run(Sub()
                   Ip.CBMode.SelectedIndex = 2
                   Ip.TxtMqttSvr.Text = "mq2.example.com"
                   Ip.NumMqttPort.Value = 8883
                   Ip.TxtTopic.Text = "up/2"
                   Ip.TxtMqttUser.Text = "user2"
                   Ip.TxtMqttPwd.Text = "pwd2"
                   Ip.NumPeriode2.Value = 15
               End Sub)
        Assert.Equal({"是否修改MQTT上报参数？", "下发成功！将关闭本窗口，进入MQTT上报模式！"}, Save(Function() Ip.BntMqtt, 2))
        ' CheckTime2 is left unticked, so IsTime stays "0" from the first block.
        Assert.Equal({"2", "mq2.example.com", "8883", "up/2", "user2", "pwd2", "0", "15"},
                     {"IsHttp", "MqttSvr", "MqttPort", "Topic", "User", "Password", "IsTime", "UploadPeriode"}.Select(Function(k) Device(0).Value(k)))
    End Sub

    <Fact>
    Public Sub SaveTcpWritesTheServerIntoTheMqttKeys()
        OpenDirect("127.0.0.2")
        Read()
        Ui.Run(Sub()
                   Ip.CBMode.SelectedIndex = 4
                   Ip.TxtTcpSvr.Text = "127.0.0.1"
                   Ip.NumTcpPort.Value = 7000
                   Ip.NumPeriode4.Value = 20
               End Sub)
        Assert.Equal({"是否修改TCP上报参数？", "下发成功！将关闭本窗口，进入TCP上报模式！"}, Save(Function() Ip.BntTCP, 2))
        ' TCP mode writes IsHttp 4 and reuses MqttSvr and MqttPort for the server.
        Assert.Equal({"4", "127.0.0.1", "7000", "20"},
                     {"IsHttp", "MqttSvr", "MqttPort", "UploadPeriode"}.Select(Function(k) Device(0).Value(k)))
    End Sub

    <Fact>
    Public Sub FlashModeIsShownOnlyInAdvancedModeAndClearsIsCom()
        OpenDirect("127.0.0.2")
        ' The check runs at SetMode 0. The window is then reopened after SetMode becomes 1, so the
        ' visibility is seen on a fresh window.
        Assert.False(Ui.Run(Function() Ip.BntUpgrade.Visible))
        CloseIp()
        ClsPub.SetMode = 1
        OpenDirect("127.0.0.2")
        Read()
        Assert.Equal({"下发成功！进入刷机模式！"}, Save(Function() Ip.BntUpgrade, 1))
        ' The single box is the flash-mode message, and the device's IsCom is then expected to be
        ' "0".
        Assert.Equal("0", Device(0).Value("IsCom"))
    End Sub
End Class
