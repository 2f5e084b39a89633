<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSetAP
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtAPName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtAPPwd = New System.Windows.Forms.TextBox
        Me.BntSave = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "AP账号："
        '
        'TxtAPName
        '
        Me.TxtAPName.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.TxtAPName.Location = New System.Drawing.Point(83, 23)
        Me.TxtAPName.Name = "TxtAPName"
        Me.TxtAPName.Size = New System.Drawing.Size(163, 23)
        Me.TxtAPName.TabIndex = 17
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "登录密码："
        '
        'TxtAPPwd
        '
        Me.TxtAPPwd.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.TxtAPPwd.Location = New System.Drawing.Point(83, 62)
        Me.TxtAPPwd.Name = "TxtAPPwd"
        Me.TxtAPPwd.Size = New System.Drawing.Size(163, 23)
        Me.TxtAPPwd.TabIndex = 19
        '
        'BntSave
        '
        Me.BntSave.Location = New System.Drawing.Point(23, 103)
        Me.BntSave.Name = "BntSave"
        Me.BntSave.Size = New System.Drawing.Size(223, 32)
        Me.BntSave.TabIndex = 21
        Me.BntSave.Text = "下 发"
        Me.BntSave.UseVisualStyleBackColor = True
        '
        'FrmSetAP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 157)
        Me.Controls.Add(Me.BntSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtAPPwd)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtAPName)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSetAP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmSetAP"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtAPName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtAPPwd As System.Windows.Forms.TextBox
    Friend WithEvents BntSave As System.Windows.Forms.Button
End Class
