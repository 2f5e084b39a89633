Imports System.Threading.Tasks

''' <summary>高级设置 (FrmPwd), FrmSet and FrmSetAP.</summary>
Public Class AdvancedTests
    Inherits ProgramTest
    ''' <summary>
    ''' Frm is the FrmSet being driven. Dialog holds what Ui.Post returned for the click that opened
    ''' it, and it is passed to Ui.Finish once the window has gone.
    ''' </summary>
    Private Frm As FrmSet
    Private Dialog As Task

    ''' <summary>Types a password into FrmPwd from 高级设置 on the toolbar and returns the box's text.</summary>
    Private Function EnterPassword(ByVal password As String) As String
        ' The toolbar click is posted, and FrmPwd is then found with Ui.WaitFor. The posted task
        ' is finished only after the confirm click, and the form is then expected to be disposed.
        Dim open = Ui.Post(Sub() Main.ToolStripButton1.PerformClick())
        Dim pwd = CType(Ui.WaitFor(Function(f) TypeOf f Is FrmPwd), FrmPwd)
        Ui.Run(Sub() pwd.TxtPwd.Text = password)
        ' Exactly one box is expected from the confirm click, whether the password is right or
        ' wrong. Its text is what EnterPassword returns.
        Dim text = Ui.Answered(Sub() pwd.BntConfirm.PerformClick(), 1)
        Ui.Finish(open)
        Assert.True(Ui.Run(Function() pwd.IsDisposed))
        Return text(0)
    End Function

    ''' <summary>Opens FrmSet from 配置AP and types the device's address over 192.168.4.1.</summary>
    Private Sub OpenFromAP(ByVal address As String)
        ' The factory password comes first, because the password test shows that the access-point
        ' menu item stays hidden until SetMode is 1.
        EnterPassword("59969863")
        Dialog = Ui.Post(Sub() Main.TSAPSET.PerformClick())
        Frm = CType(Ui.WaitFor(Function(f) TypeOf f Is FrmSet), FrmSet)
        ' FrmSet opens at the default access-point address. It is overwritten with a loopback
        ' address, so reads and writes reach the matching Device's listener on TCP port 502.
        Assert.Equal("192.168.4.1", Ui.Run(Function() Frm.TxtIP.Text))
        Ui.Run(Sub() Frm.TxtIP.Text = address)
    End Sub

    ''' <summary>
    ''' The window is closed on the UI thread before its posted click is finished. Otherwise the
    ''' wait would not end.
    ''' </summary>
    Private Sub CloseSet()
        Ui.Run(Sub() Frm.Close())
        Ui.Finish(Dialog)
    End Sub

    <Fact>
    Public Sub FactoryPasswordSwitchesOnAdvancedModeAndAWrongOneDoesNot()
        Assert.Equal("密码错误，您无权限进入！", EnterPassword("12345"))
        ' 0S and 1S are Shorts because Assert.Equal compares these object arrays element by
        ' element. A Short is not equal to an Integer 0 there, so the literals must match the type
        ' of SetMode.
        Assert.Equal({0S, False}, Ui.Run(Function() New Object() {ClsPub.SetMode, Main.TSAPSET.Visible}))
        Assert.Equal("已进入高级设置模式！", EnterPassword("59969863"))
        Assert.Equal({1S, True}, Ui.Run(Function() New Object() {ClsPub.SetMode, Main.TSAPSET.Visible}))
        ' The password is the setting AdvancedPassword.
        WIFI_BC.My.MySettings.Default("AdvancedPassword") = "24681357"
        Try
            Assert.Equal({"密码错误，您无权限进入！", "已进入高级设置模式！"}, {EnterPassword("59969863"), EnterPassword("24681357")})
        Finally
            WIFI_BC.My.MySettings.Default("AdvancedPassword") = "59969863"
        End Try
    End Sub

    <Fact>
    Public Sub ListMenuOpensFrmSetAtTheRowsAddressAndReadsTheBlock()
        EnterPassword("59969863")
        Search()
        ClickRow(1)
        Dialog = Ui.Post(Sub() Main.SetSuper.PerformClick())
        Frm = CType(Ui.WaitFor(Function(f) TypeOf f Is FrmSet), FrmSet)
        Assert.Equal("127.0.0.3", Ui.Run(Function() Frm.TxtIP.Text))
        Ui.Run(Sub() Frm.BntReadBase.PerformClick())
        Assert.Contains("StaIP=127.0.0.3", Ui.Run(Function() Frm.TxtContent.Text))
        CloseSet()
    End Sub

    <Fact>
    Public Sub WriteBlockSendsTheEditedBlockAndRestartsTheDevice()
        ' StaIP is changed while IsDHCP is still 1, so the device does not move. After the edited
        ' block with IsDHCP=0 is written, Device.Restart takes StaIP, and Address becomes
        ' 127.0.0.7.
        Device(0).SetValue("StaIP", "127.0.0.7")
        OpenFromAP("127.0.0.2")
        Ui.Run(Sub() Frm.BntReadBase.PerformClick())
        Ui.Run(Sub() Frm.TxtContent.Text = Frm.TxtContent.Text.Replace("IsDHCP=1", "IsDHCP=0"))
        ' Two boxes are expected: the confirmation and then the success message. Dialog is
        ' finished without a Close, and the form is then asserted disposed, so a successful block
        ' write is expected to close FrmSet itself.
        Assert.Equal({"是否下发修改参数，请确保下发数据正确？", "下发成功！"}, Ui.Answered(Sub() Frm.BntWriteBase.PerformClick(), 2))
        Ui.Finish(Dialog)
        Assert.Equal({"0", "127.0.0.7"}, {Device(0).Value("IsDHCP"), Device(0).Address})
        Assert.True(Ui.Run(Function() Frm.IsDisposed))
    End Sub

    <Fact>
    Public Sub RegisterTextIsReadAndWritten()
        OpenFromAP("127.0.0.2")
        Ui.Run(Sub() Frm.BntReadReg.PerformClick())
        Assert.Equal(Device(0).Register, Ui.Run(Function() Frm.TxtContent.Text))
        Ui.Run(Sub() Frm.TxtContent.Text = Frm.TxtContent.Text.Replace("length=16", "length=32"))
        Assert.Equal({"是否下发修改参数，请确保下发数据正确？", "下发成功！"}, Ui.Answered(Sub() Frm.BntWriteReg.PerformClick(), 2))
        Assert.Contains("length=32", Device(0).Register)
        CloseSet()
    End Sub

    <Fact>
    Public Sub WritesOfEmptyOrWrongTextGiveTheirBoxes()
        OpenFromAP("127.0.0.2")
        ' An empty text and a register section are each rejected by the block write, with one box
        ' each. The loop below feeds a block section to the register write.
        For Each content In {"", "[register]" & vbCrLf & "eng=1"}
            Ui.Run(Sub() Frm.TxtContent.Text = content)
            Assert.Equal({If(content = "", "下发数据不能为空！", "下发数据不正确！")}, Ui.Answered(Sub() Frm.BntWriteBase.PerformClick(), 1))
        Next
        For Each content In {"", "[Function]" & vbCrLf & "[Upload]"}
            Ui.Run(Sub() Frm.TxtContent.Text = content)
            Assert.Equal({If(content = "", "下发数据不能为空！", "下发数据不正确！")}, Ui.Answered(Sub() Frm.BntWriteReg.PerformClick(), 1))
        Next
        ' The device still has IsDHCP=1, so none of the four rejected writes changed the block.
        Assert.Contains("IsDHCP=1", Device(0).Block)
        CloseSet()
    End Sub

    <Fact>
    Public Sub RestartButtonRestartsTheDevice()
        Device(0).SetValue("IsDHCP", "0")
        Device(0).SetValue("StaIP", "127.0.0.8")
        OpenFromAP("127.0.0.2")
        Ui.Run(Sub() Frm.BntRestart.PerformClick())
        Assert.Equal("127.0.0.8", Device(0).Address)
        CloseSet()
    End Sub

    <Fact>
    Public Sub SetAPChecksNameAndPasswordAndSetsTheAccessPoint()
        OpenFromAP("127.0.0.3")
        Dim ap = Ui.Post(Sub() Frm.BntSetAP.PerformClick())
        Dim apForm = CType(Ui.WaitFor(Function(f) TypeOf f Is FrmSetAP), FrmSetAP)
        Dim texts As New List(Of String)
        ' The pairs are an empty name, an empty password, and then a valid pair. Each click is
        ' answered with one box, and only the last is expected to reach the device.
        For Each pair In {({"", "pw"}), ({"name", ""}), ({"MyAP", "secret1"})}
            Ui.Run(Sub()
                       apForm.TxtAPName.Text = pair(0)
                       apForm.TxtAPPwd.Text = pair(1)
                   End Sub)
            texts.AddRange(Ui.Answered(Sub() apForm.BntSave.PerformClick(), 1))
        Next
        Assert.Equal({"AP名称不能为空！", "AP密码不能为空！", "下发成功！"}, texts)
        ' Device(1) is the one addressed, so Device(0) must keep its first name. That name is
        ' WIFI- plus Substring(8) of "ACCF23000002", which is "0002".
        Assert.Equal({"MyAP", "secret1", "WIFI-0002"}, {Device(1).Value("ApName"), Device(1).Value("ApPwd"), Device(0).Value("ApName")})
        Ui.Run(Sub() apForm.Close())
        Ui.Finish(ap)
        Assert.True(Ui.Run(Function() apForm.IsDisposed))
        CloseSet()
    End Sub
End Class
