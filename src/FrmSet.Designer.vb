<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSet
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
        Me.TxtContent = New System.Windows.Forms.TextBox
        Me.BntReadBase = New System.Windows.Forms.Button
        Me.BntWriteBase = New System.Windows.Forms.Button
        Me.BntReadReg = New System.Windows.Forms.Button
        Me.BntWriteReg = New System.Windows.Forms.Button
        Me.TxtIP = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.BntRestart = New System.Windows.Forms.Button
        Me.BntSetAP = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TxtContent
        '
        Me.TxtContent.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.TxtContent.Location = New System.Drawing.Point(14, 68)
        Me.TxtContent.Multiline = True
        Me.TxtContent.Name = "TxtContent"
        Me.TxtContent.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtContent.Size = New System.Drawing.Size(485, 435)
        Me.TxtContent.TabIndex = 10
        '
        'BntReadBase
        '
        Me.BntReadBase.Location = New System.Drawing.Point(240, 18)
        Me.BntReadBase.Name = "BntReadBase"
        Me.BntReadBase.Size = New System.Drawing.Size(124, 34)
        Me.BntReadBase.TabIndex = 0
        Me.BntReadBase.Text = "获取参数"
        Me.BntReadBase.UseVisualStyleBackColor = True
        '
        'BntWriteBase
        '
        Me.BntWriteBase.Location = New System.Drawing.Point(370, 18)
        Me.BntWriteBase.Name = "BntWriteBase"
        Me.BntWriteBase.Size = New System.Drawing.Size(124, 34)
        Me.BntWriteBase.TabIndex = 11
        Me.BntWriteBase.Text = "写入参数"
        Me.BntWriteBase.UseVisualStyleBackColor = True
        '
        'BntReadReg
        '
        Me.BntReadReg.Location = New System.Drawing.Point(220, 509)
        Me.BntReadReg.Name = "BntReadReg"
        Me.BntReadReg.Size = New System.Drawing.Size(134, 34)
        Me.BntReadReg.TabIndex = 12
        Me.BntReadReg.Text = "获取读取参数"
        Me.BntReadReg.UseVisualStyleBackColor = True
        '
        'BntWriteReg
        '
        Me.BntWriteReg.Location = New System.Drawing.Point(360, 509)
        Me.BntWriteReg.Name = "BntWriteReg"
        Me.BntWriteReg.Size = New System.Drawing.Size(134, 34)
        Me.BntWriteReg.TabIndex = 13
        Me.BntWriteReg.Text = "写入读取参数"
        Me.BntWriteReg.UseVisualStyleBackColor = True
        '
        'TxtIP
        '
        Me.TxtIP.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.TxtIP.Location = New System.Drawing.Point(71, 25)
        Me.TxtIP.Name = "TxtIP"
        Me.TxtIP.Size = New System.Drawing.Size(163, 23)
        Me.TxtIP.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "IP地址："
        '
        'BntRestart
        '
        Me.BntRestart.Location = New System.Drawing.Point(14, 509)
        Me.BntRestart.Name = "BntRestart"
        Me.BntRestart.Size = New System.Drawing.Size(96, 34)
        Me.BntRestart.TabIndex = 17
        Me.BntRestart.Text = "重 启"
        Me.BntRestart.UseVisualStyleBackColor = True
        '
        'BntSetAP
        '
        Me.BntSetAP.Location = New System.Drawing.Point(116, 509)
        Me.BntSetAP.Name = "BntSetAP"
        Me.BntSetAP.Size = New System.Drawing.Size(96, 34)
        Me.BntSetAP.TabIndex = 18
        Me.BntSetAP.Text = "配置AP"
        Me.BntSetAP.UseVisualStyleBackColor = True
        '
        'FrmSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 555)
        Me.Controls.Add(Me.BntSetAP)
        Me.Controls.Add(Me.BntRestart)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtIP)
        Me.Controls.Add(Me.BntWriteReg)
        Me.Controls.Add(Me.BntReadReg)
        Me.Controls.Add(Me.BntWriteBase)
        Me.Controls.Add(Me.BntReadBase)
        Me.Controls.Add(Me.TxtContent)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmSet"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtContent As System.Windows.Forms.TextBox
    Friend WithEvents BntReadBase As System.Windows.Forms.Button
    Friend WithEvents BntWriteBase As System.Windows.Forms.Button
    Friend WithEvents BntReadReg As System.Windows.Forms.Button
    Friend WithEvents BntWriteReg As System.Windows.Forms.Button
    Friend WithEvents TxtIP As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BntRestart As System.Windows.Forms.Button
    Friend WithEvents BntSetAP As System.Windows.Forms.Button
End Class
