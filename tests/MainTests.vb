Public Class MainTests
    Inherits ProgramTest

    <Fact>
    Public Sub SearchListsEachDeviceOnceWithItsFields()
        Device(1).SetValue("IsHttp", "2")
        Device(1).SetValue("IsModTcp", "1")
        Dim rows = Search()
        Assert.Equal(2, rows.Length)
        ' SearchReply sends "fw V1.6.3", but the row is expected to show only "V1.6.3".
        Assert.Equal({"AC:CF:23:00:00:02", "127.0.0.2", "WIFI-232", "10002", "V1.6.3"}, rows(0).Take(5))
        Assert.Equal({"串口服务器", "0"}, rows(0).Skip(7))
        Assert.Equal({"Mqtt上报", "1"}, rows(1).Skip(7))
        ' Only the first row is expected to have the Gainsboro background.
        Assert.Equal({True, False}, Ui.Run(Function() Main.LVList.Items.Cast(Of ListViewItem).Select(Function(r) r.BackColor = Color.Gainsboro).ToArray()))
    End Sub

    <Fact>
    Public Sub ExportWritesTheListBesideTheProgramAndOpensIt()
        ' The record of the last opened file is deleted first, so OpenedWith reports this export
        ' and not an earlier open.
        IO.File.Delete(Ui.Opened)
        Search()
        Ui.Run(Sub() Main.TSChargeExcel.PerformClick())
        Dim file As String = Application.StartupPath & "/serverlist.xls"
        Assert.Equal(file, OpenedWith().Replace("\", "/"))
        Dim lines() As String = IO.File.ReadAllLines(file, Text.Encoding.Default)
        Assert.StartsWith("MAC" & vbTab & "IP地址" & vbTab, lines(0))
        Assert.StartsWith("AC:CF:23:00:00:03" & vbTab & "127.0.0.3" & vbTab, lines(2))
    End Sub

    <Fact>
    Public Sub ExportOfAnEmptyListGivesItsErrorBox()
        Assert.Equal({"设备列表里无数据，无法导出！"}, Ui.Answered(Sub() Main.TSChargeExcel.PerformClick(), 1))
    End Sub

    <Fact>
    Public Sub LeftClickEnablesTheMenuByWorkModeAndAdvancedMode()
        Device(1).SetValue("IsHttp", "1")
        Search()
        ClickRow(0)
        ' Row 0 has IsHttp 0 and SetMode is 0. Row 1, clicked after SetMode is set to 1, has
        ' IsHttp 1, and each of the three flags flips.
        Assert.Equal({True, False, False}, Ui.Run(Function() New Boolean() {Main.SetPara.Enabled, Main.SetChangeMode.Enabled, Main.SetSuper.Available}))
        ClsPub.SetMode = 1
        ClickRow(1)
        Assert.Equal({False, True, True}, Ui.Run(Function() New Boolean() {Main.SetPara.Enabled, Main.SetChangeMode.Enabled, Main.SetSuper.Available}))
        Assert.Equal({"AC:CF:23:00:00:03", "127.0.0.3"}, {ClsPub.SelMac, ClsPub.SelIP})
        ' Once the selection is cleared, 参数设置 and 高级设置 open nothing.
        ClickRow(0)
        ' There is no assertion: with nothing selected, both clicks only have to run without
        ' throwing.
        Ui.Run(Sub()
                   Main.LVList.SelectedItems.Clear()
                   Main.SetPara.PerformClick()
                   Main.SetSuper.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub HomeLinkOpensItsAddress()
        IO.File.Delete(Ui.Opened)
        Ui.Raise(Main.LinkLabHome, "OnClick", EventArgs.Empty)
        Assert.Equal("http://www.devicemaker.example/", OpenedWith())
    End Sub
End Class
