''' <summary>
''' Sends a Wi-Fi access point name and password to the device whose IP is entered in FrmSet. Both
''' fields must be non-empty. The command is "dtuset=setwifi=" followed by the name, a comma and the
''' password, so AP1 and 12345678 give "dtuset=setwifi=AP1,12345678". An empty reply counts as
''' failure.
''' </summary>
Public Class FrmSetAP

    Private Sub FrmSetAP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = FrmMain.Icon

    End Sub

    Private Sub BntSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BntSave.Click
        If TxtAPName.Text = "" Then
            MsgBox("AP名称不能为空！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "错误")
            Exit Sub
        ElseIf TxtAPPwd.Text = "" Then
            MsgBox("AP密码不能为空！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "错误")
            Exit Sub
        End If
        If ClsPub.CheckServerIp(FrmSet.TxtIP.Text, 502) Then     'IP、端口自己定义
            If ClsPub.MyClient.SendDataShort("dtuset=setwifi=" & TxtAPName.Text & "," & TxtAPPwd.Text) = "" Then
                MsgBox("连接失败，请重试！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "失败")
                Exit Sub
            End If
            MsgBox("下发成功！")
        Else
            MsgBox("连接失败，请重试！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "失败")
        End If
    End Sub
End Class
