<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTemp
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' 以下过程是 Windows 窗体设计器所必需的。 
    ' 可以使用 Windows 窗体设计器修改它。   
    ' 切勿使用代码编辑器手动修改。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.PnlHead = New System.Windows.Forms.Panel
        Me.LabTitle = New System.Windows.Forms.Label
        Me.topFirstRigPanel = New System.Windows.Forms.Panel
        Me.BntHide = New System.Windows.Forms.PictureBox
        Me.BntResize = New System.Windows.Forms.PictureBox
        Me.BntClose = New System.Windows.Forms.PictureBox
        Me.PnlHead.SuspendLayout()
        Me.topFirstRigPanel.SuspendLayout()
        CType(Me.BntHide, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BntResize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BntClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PnlHead
        '
        Me.PnlHead.BackColor = System.Drawing.SystemColors.Control
        Me.PnlHead.Controls.Add(Me.LabTitle)
        Me.PnlHead.Controls.Add(Me.topFirstRigPanel)
        Me.PnlHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlHead.Location = New System.Drawing.Point(0, 0)
        Me.PnlHead.Name = "PnlHead"
        Me.PnlHead.Size = New System.Drawing.Size(960, 32)
        Me.PnlHead.TabIndex = 6
        '
        'LabTitle
        '
        Me.LabTitle.AutoSize = True
        Me.LabTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabTitle.ForeColor = System.Drawing.Color.White
        Me.LabTitle.Location = New System.Drawing.Point(12, 7)
        Me.LabTitle.Name = "LabTitle"
        Me.LabTitle.Size = New System.Drawing.Size(13, 19)
        Me.LabTitle.TabIndex = 7
        Me.LabTitle.Text = " "
        '
        'topFirstRigPanel
        '
        Me.topFirstRigPanel.BackColor = System.Drawing.Color.Transparent
        Me.topFirstRigPanel.Controls.Add(Me.BntHide)
        Me.topFirstRigPanel.Controls.Add(Me.BntResize)
        Me.topFirstRigPanel.Controls.Add(Me.BntClose)
        Me.topFirstRigPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.topFirstRigPanel.Location = New System.Drawing.Point(844, 0)
        Me.topFirstRigPanel.Name = "topFirstRigPanel"
        Me.topFirstRigPanel.Size = New System.Drawing.Size(116, 32)
        Me.topFirstRigPanel.TabIndex = 1
        '
        'BntHide
        '
        Me.BntHide.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BntHide.Image = Global.WIFI_BC.My.Resources.Resources.hideBut_0
        Me.BntHide.Location = New System.Drawing.Point(8, 7)
        Me.BntHide.Name = "BntHide"
        Me.BntHide.Size = New System.Drawing.Size(30, 22)
        Me.BntHide.TabIndex = 4
        Me.BntHide.TabStop = False
        '
        'BntResize
        '
        Me.BntResize.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BntResize.Image = Global.WIFI_BC.My.Resources.Resources.reSizeBut_0
        Me.BntResize.Location = New System.Drawing.Point(44, 7)
        Me.BntResize.Name = "BntResize"
        Me.BntResize.Size = New System.Drawing.Size(30, 22)
        Me.BntResize.TabIndex = 3
        Me.BntResize.TabStop = False
        '
        'BntClose
        '
        Me.BntClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BntClose.Image = Global.WIFI_BC.My.Resources.Resources.closeBut_0
        Me.BntClose.Location = New System.Drawing.Point(80, 7)
        Me.BntClose.Name = "BntClose"
        Me.BntClose.Size = New System.Drawing.Size(30, 22)
        Me.BntClose.TabIndex = 1
        Me.BntClose.TabStop = False
        '
        'FrmTemp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(960, 612)
        Me.Controls.Add(Me.PnlHead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmTemp"
        Me.Text = "Form1"
        Me.PnlHead.ResumeLayout(False)
        Me.PnlHead.PerformLayout()
        Me.topFirstRigPanel.ResumeLayout(False)
        CType(Me.BntHide, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BntResize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BntClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PnlHead As System.Windows.Forms.Panel
    Friend WithEvents topFirstRigPanel As System.Windows.Forms.Panel
    Friend WithEvents BntHide As System.Windows.Forms.PictureBox
    Friend WithEvents BntResize As System.Windows.Forms.PictureBox
    Friend WithEvents BntClose As System.Windows.Forms.PictureBox
    Friend WithEvents LabTitle As System.Windows.Forms.Label

End Class
