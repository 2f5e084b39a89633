''' <summary>
''' Checks the typed text against the AdvancedPassword setting. On a match it sets ClsPub.SetMode to
''' 1 and shows FrmMain's TSAPSET item; otherwise it shows an error. The form closes either way.
''' </summary>
Public Class FrmPwd

    Private Sub FrmPwd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = FrmMain.Icon
        TxtPwd.Text = ""
    End Sub

    Private Sub BntConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BntConfirm.Click
        If TxtPwd.Text = My.Settings.AdvancedPassword Then   '密码
            MsgBox("已进入高级设置模式！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "提示")
            ClsPub.SetMode = 1
            FrmMain.TSAPSET.Visible = True
        Else
            MsgBox("密码错误，您无权限进入！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "错误")
        End If
        Me.Close()
    End Sub
End Class
