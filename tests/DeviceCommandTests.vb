''' <summary>The list's device commands: each reaches only the device with the clicked row's MAC.</summary>
Public Class DeviceCommandTests
    Inherits ProgramTest

    ''' <summary>Clicks a menu item for row 0, answers its boxes with OK and returns their texts.</summary>
    Private Function Command(ByVal item As Func(Of ToolStripMenuItem), ByVal boxes As Integer) As String()
        ClickRow(0)
        Dim texts = Ui.Answered(Sub() item().PerformClick(), boxes)
        ' The pause gives the UDP wifiset datagram time to reach DeviceStub.Receive, which calls
        ' Device.Command, before the devices are inspected.
        Threading.Thread.Sleep(300)
        Return texts
    End Function

    Private Function Uptime(ByVal i As Integer) As Integer
        ' Field 7 of SearchReply is the uptime, such as "12s". Restart sets Started to now, so a
        ' restarted device reads 0.
        Return CInt(Device(i).SearchReply().Split(","c)(7).TrimEnd("s"c))
    End Function

    <Fact>
    Public Sub RestartRestartsOnlyThatDevice()
        Search()
        Assert.Equal({"已经重启该设备？", "已经重启WIFI！"}, Command(Function() Main.SetReStart, 2))
        Assert.Equal(0, Uptime(0))
        ' This holds only if Device(1) has existed for at least five seconds without a restart.
        Assert.True(Uptime(1) >= 5)
    End Sub

    <Fact>
    Public Sub ChangeModeSwitchesThatDeviceToSettingModeAndSearchesAgain()
        ' Code 02 sets IsHttp to 0 on Device(0) only. Column 7 then shows the serial-server mode
        ' for row 0, while row 1 keeps IsHttp=1.
        Device(0).SetValue("IsHttp", "2")
        Device(1).SetValue("IsHttp", "1")
        Search()
        Assert.Equal({"已经重启该设备？"}, Command(Function() Main.SetChangeMode, 1))
        Dim modes = Ui.Run(Function() Main.LVList.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems(7).Text).ToArray())
        Assert.Equal({"串口服务器", "Http上报"}, modes)
        ' With the list's selection cleared, the menu item sends nothing and the program goes on.
        Ui.Run(Sub() Main.LVList.SelectedItems.Clear())
        Assert.Equal({"已经重启该设备？"}, Ui.Answered(Sub() Main.SetChangeMode.PerformClick(), 1))
    End Sub

    <Fact>
    Public Sub WifiResetRestoresThatDevicesAccessPoint()
        ' Device.Answer splits at the first comma, so ApName becomes "mine" and ApPwd becomes
        ' "secret".
        Device(0).Answer("dtuset=setwifi=mine,secret")
        Device(1).Answer("dtuset=setwifi=mine,secret")
        Search()
        Assert.Equal({"是否重置该设备WIFI密码？", "重置该设备WIFI！"}, Command(Function() Main.SetResetWIFI, 2))
        ' Code 04 brings back the first name built from the MAC and the fixed first password on
        ' Device(0) only.
        Assert.Equal({"WIFI-0002", "12345678"}, {Device(0).Value("ApName"), Device(0).Value("ApPwd")})
        Assert.Equal("mine", Device(1).Value("ApName"))
    End Sub

    <Fact>
    Public Sub FactoryResetRestoresThatDevicesParameters()
        Device(0).SetValue("IsModTcp", "1")
        Device(1).SetValue("IsModTcp", "1")
        Search()
        Assert.Equal({"是否对该设备恢复出厂设置？", "该设备已恢复出厂设置！"}, Command(Function() Main.SetFactory, 2))
        ' Code 05 puts back FirstBlock, whose IsModTcp is 0. Device(1) keeps the 1.
        Assert.Equal({"0", "1"}, {Device(0).Value("IsModTcp"), Device(1).Value("IsModTcp")})
    End Sub
End Class
