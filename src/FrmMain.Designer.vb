<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
    Inherits FrmTemp

    'Form重写 Dispose，以清理组件列表。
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.conStateLab = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LinkLabHome = New System.Windows.Forms.LinkLabel()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.LabVersion = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSNetSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSChargeExcel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSCBIP = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.TSTCPSet = New System.Windows.Forms.ToolStripButton()
        Me.TSAPSET = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.LVList = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SetSuper = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetReStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetResetWIFI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetFactory = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetPara = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetChangeMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.conStateLab)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 513)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(889, 28)
        Me.Panel2.TabIndex = 20
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(10, 7)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(145, 15)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "服务热线：400-000-0000"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(642, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(221, 12)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "版权所有：Example Devices"
        '
        'conStateLab
        '
        Me.conStateLab.AutoSize = True
        Me.conStateLab.ForeColor = System.Drawing.Color.White
        Me.conStateLab.Location = New System.Drawing.Point(32, 7)
        Me.conStateLab.Name = "conStateLab"
        Me.conStateLab.Size = New System.Drawing.Size(41, 12)
        Me.conStateLab.TabIndex = 23
        Me.conStateLab.Text = "      "
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Panel1.Controls.Add(Me.LinkLabHome)
        Me.Panel1.Controls.Add(Me.Label38)
        Me.Panel1.Controls.Add(Me.LabVersion)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 32)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(889, 45)
        Me.Panel1.TabIndex = 21
        '
        'LinkLabHome
        '
        Me.LinkLabHome.AutoSize = True
        Me.LinkLabHome.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.LinkLabHome.LinkColor = System.Drawing.Color.White
        Me.LinkLabHome.Location = New System.Drawing.Point(743, 27)
        Me.LinkLabHome.Name = "LinkLabHome"
        Me.LinkLabHome.Size = New System.Drawing.Size(123, 15)
        Me.LinkLabHome.TabIndex = 56
        Me.LinkLabHome.TabStop = True
        Me.LinkLabHome.Text = "www.devicemaker.example"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.White
        Me.Label38.Location = New System.Drawing.Point(287, -1)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(247, 32)
        Me.Label38.TabIndex = 54
        Me.Label38.Text = "WIFI广播搜索工具"
        '
        'LabVersion
        '
        Me.LabVersion.AutoSize = True
        Me.LabVersion.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.LabVersion.ForeColor = System.Drawing.Color.White
        Me.LabVersion.Location = New System.Drawing.Point(752, 10)
        Me.LabVersion.Name = "LabVersion"
        Me.LabVersion.Size = New System.Drawing.Size(112, 15)
        Me.LabVersion.TabIndex = 24
        Me.LabVersion.Text = "版本：V1.0 170622"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSNetSearch, Me.ToolStripSeparator1, Me.TSChargeExcel, Me.ToolStripSeparator2, Me.TSCBIP, Me.ToolStripLabel1, Me.TSTCPSet, Me.TSAPSET, Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 77)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(889, 25)
        Me.ToolStrip1.TabIndex = 22
        Me.ToolStrip1.Text = "ToolStrip2"
        '
        'TSNetSearch
        '
        Me.TSNetSearch.AutoToolTip = False
        Me.TSNetSearch.Image = CType(resources.GetObject("TSNetSearch.Image"), System.Drawing.Image)
        Me.TSNetSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSNetSearch.Name = "TSNetSearch"
        Me.TSNetSearch.Size = New System.Drawing.Size(88, 22)
        Me.TSNetSearch.Text = "搜索服务器"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'TSChargeExcel
        '
        Me.TSChargeExcel.AutoToolTip = False
        Me.TSChargeExcel.Image = CType(resources.GetObject("TSChargeExcel.Image"), System.Drawing.Image)
        Me.TSChargeExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSChargeExcel.Name = "TSChargeExcel"
        Me.TSChargeExcel.Size = New System.Drawing.Size(76, 22)
        Me.TSChargeExcel.Text = "数据导出"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'TSCBIP
        '
        Me.TSCBIP.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSCBIP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TSCBIP.Name = "TSCBIP"
        Me.TSCBIP.Size = New System.Drawing.Size(121, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(67, 22)
        Me.ToolStripLabel1.Text = "选择网卡IP"
        '
        'TSTCPSet
        '
        Me.TSTCPSet.AutoToolTip = False
        Me.TSTCPSet.Image = CType(resources.GetObject("TSTCPSet.Image"), System.Drawing.Image)
        Me.TSTCPSet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSTCPSet.Name = "TSTCPSet"
        Me.TSTCPSet.Size = New System.Drawing.Size(76, 22)
        Me.TSTCPSet.Text = "直接配置"
        '
        'TSAPSET
        '
        Me.TSAPSET.AutoToolTip = False
        Me.TSAPSET.Image = CType(resources.GetObject("TSAPSET.Image"), System.Drawing.Image)
        Me.TSAPSET.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSAPSET.Name = "TSAPSET"
        Me.TSAPSET.Size = New System.Drawing.Size(67, 22)
        Me.TSAPSET.Text = "配置AP"
        Me.TSAPSET.Visible = False
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.AutoToolTip = False
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(76, 22)
        Me.ToolStripButton1.Text = "高级设置"
        '
        'LVList
        '
        Me.LVList.ContextMenuStrip = Me.ContextMenuStrip1
        Me.LVList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LVList.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.LVList.Location = New System.Drawing.Point(0, 102)
        Me.LVList.Name = "LVList"
        Me.LVList.Size = New System.Drawing.Size(889, 411)
        Me.LVList.TabIndex = 45
        Me.LVList.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetPara, Me.SetReStart, Me.SetChangeMode, Me.SetReset, Me.SetSuper})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(153, 136)
        '
        'SetSuper
        '
        Me.SetSuper.Name = "SetSuper"
        Me.SetSuper.Size = New System.Drawing.Size(148, 22)
        Me.SetSuper.Text = "高级设置"
        Me.SetSuper.Visible = False
        '
        'SetReStart
        '
        Me.SetReStart.Name = "SetReStart"
        Me.SetReStart.Size = New System.Drawing.Size(148, 22)
        Me.SetReStart.Text = "重 启"
        '
        'SetReset
        '
        Me.SetReset.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetResetWIFI, Me.SetFactory})
        Me.SetReset.Name = "SetReset"
        Me.SetReset.Size = New System.Drawing.Size(152, 22)
        Me.SetReset.Text = "重置设置"
        '
        'SetResetWIFI
        '
        Me.SetResetWIFI.Name = "SetResetWIFI"
        Me.SetResetWIFI.Size = New System.Drawing.Size(152, 22)
        Me.SetResetWIFI.Text = "WIFI重置"
        '
        'SetFactory
        '
        Me.SetFactory.Name = "SetFactory"
        Me.SetFactory.Size = New System.Drawing.Size(152, 22)
        Me.SetFactory.Text = "恢复出厂"
        '
        'SetPara
        '
        Me.SetPara.Name = "SetPara"
        Me.SetPara.Size = New System.Drawing.Size(148, 22)
        Me.SetPara.Text = "参数设置"
        '
        'SetChangeMode
        '
        Me.SetChangeMode.Name = "SetChangeMode"
        Me.SetChangeMode.Size = New System.Drawing.Size(148, 22)
        Me.SetChangeMode.Text = "切换设置模式"
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(889, 541)
        Me.Controls.Add(Me.LVList)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.Controls.SetChildIndex(Me.Panel2, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.ToolStrip1, 0)
        Me.Controls.SetChildIndex(Me.LVList, 0)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents conStateLab As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabHome As System.Windows.Forms.LinkLabel
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents LabVersion As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSNetSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSChargeExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents LVList As System.Windows.Forms.ListView
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TSCBIP As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents TSTCPSet As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SetReStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetSuper As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSAPSET As System.Windows.Forms.ToolStripButton
    Friend WithEvents SetPara As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetChangeMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetResetWIFI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetFactory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
End Class
