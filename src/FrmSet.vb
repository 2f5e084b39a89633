Imports System.Threading
Imports WIFI_BC.ClsPub
Public Class FrmSet

    ''' <summary>
    ''' Clearing TxtContent on load means each opening starts with an empty editor, so a write can
    ''' only send text that was read or typed in this session.
    ''' </summary>
    Private Sub FrmSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = FrmMain.Icon
        Me.Text = "配置参数"
        Me.TxtContent.Text = ""
    End Sub

    Private Sub BntReadBase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BntReadBase.Click
        Dim Msg As String
        If Me.TxtIP.Text = "" Then
            MsgBox("请输入需配置的IP！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "错误")
        ElseIf CheckServerIp(Me.TxtIP.Text, 502) Then
            ' The reply is placed unchanged in TxtContent, so the user can edit it and send it
            ' back with BntWriteBase.
            Msg = MyClient.SendDataShort("dtuget=allparameter")
            Me.TxtContent.Text = Msg
        Else
            MsgBox("连接失败，请重试！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "失败")
        End If

    End Sub

    Private Sub BntWriteBase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BntWriteBase.Click
        Dim Msg As String
        Dim str As String
        If Me.TxtContent.Text = "" Then
            MsgBox("下发数据不能为空！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "错误")
        ElseIf InStr(TxtContent.Text, "[Function]") = 0 Or InStr(TxtContent.Text, "[Upload]") = 0 Then
            MsgBox("下发数据不正确！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "错误")
        Else
            If MsgBox("是否下发修改参数，请确保下发数据正确？", MsgBoxStyle.OkCancel, "提示") = MsgBoxResult.Cancel Then
                Exit Sub
            End If
            If ClsPub.CheckServerIp(Me.TxtIP.Text, 502) Then
                ' The whole edited text follows the command. For example,
                ' "[Function]a=1[Upload]b=2" is sent as
                ' "dtuset=allparameter=[Function]a=1[Upload]b=2".
                str = "dtuset=allparameter" & "=" & TxtContent.Text
                Msg = MyClient.SendDataShort(str)
                ' An empty reply is treated as a failed send, and any non-empty reply counts as
                ' success. The same rule is used for the register write and in FrmSetAP.
                If Msg = "" Then
                    MsgBox("连接失败，请重试！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "失败")
                    Exit Sub
                End If
                MsgBox("下发成功！")
                ' After a parameter write, a restart command follows and its reply is not checked.
                ' The one-second sleep runs on the UI thread before the form closes.
                Msg = MyClient.SendDataShort("dtuset=restart")
                Thread.Sleep(1000)
                Me.Close()
            Else
                MsgBox("连接失败，请重试！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "失败")
            End If
        End If

    End Sub

    Private Sub BntReadReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BntReadReg.Click
        Dim Msg As String
        If ClsPub.CheckServerIp(Me.TxtIP.Text, 502) Then
            Msg = MyClient.SendDataShort("dtuget=allregister")
            Me.TxtContent.Text = Msg
        Else
            MsgBox("连接失败，请重试！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "失败")
        End If
    End Sub

    Private Sub BntWriteReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BntWriteReg.Click
        Dim Msg As String
        Dim str As String
        If Me.TxtContent.Text = "" Then
            MsgBox("下发数据不能为空！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "错误")
        ElseIf InStr(TxtContent.Text, "register") = 0 Or InStr(TxtContent.Text, "eng") = 0 Then
            MsgBox("下发数据不正确！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "错误")
        Else
            If MsgBox("是否下发修改参数，请确保下发数据正确？", MsgBoxStyle.OkCancel, "提示") = MsgBoxResult.Cancel Then
                Exit Sub
            End If
            If CheckServerIp(Me.TxtIP.Text, 502) Then
                ' This uses the same "command=text" shape as the parameter write, but no restart
                ' follows, so the form stays open afterwards.
                str = "dtuset=allregister" & "=" & TxtContent.Text
                Msg = MyClient.SendDataShort(str)
                If Msg = "" Then
                    MsgBox("连接失败，请重试！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "失败")
                    Exit Sub
                End If
                MsgBox("下发成功！")
            Else
                MsgBox("连接失败，请重试！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "失败")

            End If
        End If
    End Sub

    Private Sub BntRestart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BntRestart.Click
        If CheckServerIp(Me.TxtIP.Text, 502) Then
            ' The restart reply is ignored, and no message is shown on success.
            MyClient.SendDataShort("dtuset=restart")

        Else
            MsgBox("连接失败，请重试！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "失败")
            Exit Sub
        End If
    End Sub

    Private Sub BntSetAP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BntSetAP.Click
        ' FrmSetAP reads its target IP from this form's TxtIP. Disposing the default instance
        ' after the modal dialog closes means the next click creates a fresh form with empty
        ' fields.
        FrmSetAP.ShowInTaskbar = False
        FrmSetAP.ShowDialog()
        FrmSetAP.Dispose()
    End Sub
End Class
