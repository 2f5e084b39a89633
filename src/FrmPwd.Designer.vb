<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPwd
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
        Me.BntConfirm = New System.Windows.Forms.Button
        Me.TxtPwd = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'BntConfirm
        '
        Me.BntConfirm.Font = New System.Drawing.Font("宋体", 12.0!)
        Me.BntConfirm.Location = New System.Drawing.Point(86, 97)
        Me.BntConfirm.Name = "BntConfirm"
        Me.BntConfirm.Size = New System.Drawing.Size(276, 41)
        Me.BntConfirm.TabIndex = 0
        Me.BntConfirm.Text = "确 认"
        Me.BntConfirm.UseVisualStyleBackColor = True
        '
        'TxtPwd
        '
        Me.TxtPwd.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.TxtPwd.Location = New System.Drawing.Point(86, 36)
        Me.TxtPwd.Name = "TxtPwd"
        Me.TxtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtPwd.Size = New System.Drawing.Size(276, 26)
        Me.TxtPwd.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(100, 164)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(245, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "此功能为厂家配置操作，不对普通客户开放！"
        '
        'FrmPwd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(461, 208)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtPwd)
        Me.Controls.Add(Me.BntConfirm)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPwd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "输入密码："
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BntConfirm As System.Windows.Forms.Button
    Friend WithEvents TxtPwd As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
