' Finds WIFI devices on the local network by UDP broadcast and sends them configuration commands.
' A search binds a UdpClient to the local IPv4 address picked in TSCBIP. It broadcasts a probe to
' port 8866 at the address in My.Settings.BroadcastIP and collects replies for five seconds on a
' background thread into PcDt, one row per MAC. CreatLV then copies PcDt into LVList, and clicking
' a row records its MAC and IP in SelMac and SelIP for the command buttons. Every sender rebuilds
' the shared Client and Endpoint before calling UdpSendCode, and the list can be exported as
' tab-separated text.
Imports System.Text
Imports System.Net
Imports System.Net.Sockets
Imports System.IO
Imports System.Data

Public Class FrmMain
    ''' <summary>
    ''' Holds one row per distinct MAC from the latest search; each search replaces it, and the row
    ''' click looks devices up in it.
    ''' </summary>
    Dim PcDt As DataTable
    ''' <summary>
    ''' Client and Endpoint are shared by the search and every command handler; each handler creates
    ''' both anew before sending and closes Client afterwards.
    ''' </summary>
    Dim Client As UdpClient
    Dim Endpoint As IPEndPoint
    ''' <summary>
    ''' Set True at the start of each search and read after the receive window to choose between
    ''' filling the list and showing the error box.
    ''' </summary>
    Dim IsGetOK As Boolean

    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabVersion.Text = "版本：V2.5 2212"
        ' Headers are built before any search, since CreatLV, ListViewtoString and the row click
        ' all address cells by column position.
        CreatLVHead()
        GetAllMyIP()
        ' Shows the notice only while the system date is before a fixed cutoff.
        If Today < CDate("#2023-01-01#") Then
            MsgBox("本软件只支持1.6版本以上WIFI设备的配置！", vbInformation, "提示")
        End If
    End Sub


    Private Sub LinkLabHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabHome.Click
        OpenWithSystem("http://www.devicemaker.example/")
    End Sub

    Private Sub GetAllMyIP()
        TSCBIP.Items.Clear()
        Dim myname As String
        myname = Dns.GetHostName()
        Dim curip As IPAddress
        ' With no host addresses the combo box stays empty and nothing is selected.
        If Dns.GetHostEntry(myname).AddressList.Length = 0 Then
            Exit Sub
        End If

        Dim iplst As IPAddress()
        iplst = Dns.GetHostEntry(myname).AddressList
        For i As Integer = 0 To iplst.Length - 1 Step 1
            curip = iplst(i)
            ' Only IPv4 addresses are offered; IPv6 entries are skipped.
            If curip.AddressFamily = AddressFamily.InterNetwork Then
                TSCBIP.Items.Add(curip.ToString)
            End If
        Next
        If TSCBIP.Items.Count <> 0 Then
            TSCBIP.SelectedIndex = 0
        End If
    End Sub


    Sub TSNetSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSNetSearch.Click
        ' Devices are expected to answer this fixed probe text; the local address to send from is
        ' whatever the combo box shows.
        Dim str As String = "standwifi"
        Me.SendBroadProcess(str, TSCBIP.Text)
    End Sub

    Private Sub SendBroadProcess(ByVal str As String, ByVal ip As String)
        Dim th As Threading.Thread

        If Not PcDt Is Nothing Then PcDt = Nothing
        ' A new table for each search means devices that no longer answer drop out of the list.
        PcDt = New DataTable
        With PcDt.Columns
            .Add("MAC")
            .Add("IP")
            .Add("TYPE")
            .Add("ID")
            .Add("VER")
            .Add("mask")
            .Add("getway")
            .Add("time")
            .Add("mem")
            .Add("ishttp")
            .Add("ismodtcp")
        End With
        ' Port 0 lets the system pick a free local port, while binding to the chosen address fixes
        ' the interface the broadcast leaves by and replies arrive on.
        Client = New UdpClient(New System.Net.IPEndPoint(IPAddress.Parse(ip), 0))
        Endpoint = New IPEndPoint(IPAddress.Parse(My.Settings.BroadcastIP), 8866)
        UdpSendCode(str)
        IsGetOK = True
        ' The table, Client and Endpoint are all set before the thread starts, because GetPcs
        ' reads Client and ReadPcStr writes PcDt at once.
        th = New Threading.Thread(AddressOf GetPcs)
        th.Start()
        ' The UI thread blocks for the five-second collection window; later replies are not seen
        ' because the socket is closed next.
        Threading.Thread.Sleep(5000)
        th.Abort()
        ' Closing the client makes a pending Receive throw, which ends GetPcs through its catch.
        Client.Close()
        If IsGetOK = True Then
            CreatLV()
        Else
            MsgBox("遇到错误，请重试！", vbCritical, "错误")
        End If

    End Sub

    Private Sub UdpSendCode(ByVal str As String)
        Dim sendBytes As [Byte]() = Encoding.Default.GetBytes(str)
        Client.Send(sendBytes, sendBytes.Length, Endpoint)
    End Sub

    Private Sub GetPcs()
        Dim Receive As Byte() = Nothing
        Do
            Try
                ' Receive fills Endpoint by reference with the sender's address, so after a search
                ' the field holds the last responder rather than the broadcast address; command
                ' handlers rebuild it before sending.
                Receive = Client.Receive(Endpoint)
                If Receive.Length <> 0 Then
                    Call ReadPcStr(Encoding.ASCII.GetString(Receive))
                End If
            Catch ex As Exception
                ' Any receive error, including the one raised when the client is closed, ends the
                ' thread.
                Exit Sub
            End Try
        Loop While Not (Receive Is Nothing)
    End Sub

    ''' <summary>
    ''' Reply layout by comma field: 0 MAC, 1 IP, 2 mask, 3 gateway, 4 ID, 5 TYPE, 6 VER, 7 time, 8
    ''' mem, and optionally 9 ishttp and 10 ismodtcp, which default to 0. A reply with fewer than
    ''' nine fields is skipped.
    ''' </summary>
    Private Sub ReadPcStr(ByVal pcstrs As String)
        Dim Str() As String = Split(pcstrs, ",")
        If Str.Length < 9 Then Exit Sub
        Dim Drs() As DataRow
        ' Quotes in the MAC are doubled so the filter expression stays valid; a MAC already in the
        ' table is ignored, so repeated replies from one device give one row.
        Drs = PcDt.Select("MAC='" & Str(0).Replace("'", "''") & "'")
        If Drs.Length = 0 Then
            Dim ndr As DataRow
            ndr = PcDt.NewRow
            ndr(0) = Str(0)
            ndr(1) = Str(1)
            ' Reply fields are reordered into table columns: the reply
            ' "m,ip,mask,gw,id,type,ver,t,mem" becomes the row m, ip, type, id, ver, mask, gw, t,
            ' mem, 0, 0.
            ndr(2) = Str(5)
            ndr(3) = Str(4)
            ndr(4) = Str(6)
            ndr(5) = Str(2)
            ndr(6) = Str(3)
            ndr(7) = Str(7)
            ndr(8) = Str(8)
            If Str.Length > 9 Then
                ndr(9) = Str(9)
            Else
                ndr(9) = 0
            End If
            If Str.Length > 10 Then
                ndr(10) = Str(10)
            Else
                ndr(10) = 0
            End If
            PcDt.Rows.Add(ndr)
        End If
    End Sub

    ''' <summary>
    ''' Nine columns match the nine values CreatLV writes per row, the item text plus eight
    ''' subitems; mask and gateway from PcDt are not shown.
    ''' </summary>
    Private Sub CreatLVHead()
        With LVList
            .Clear()
            .View = View.Details
            .FullRowSelect = True
            .GridLines = True
            .MultiSelect = False
            .Columns.Add("MAC", 120, HorizontalAlignment.Left)
            .Columns.Add("IP地址", 100, HorizontalAlignment.Right)
            .Columns.Add("型 号", 80, HorizontalAlignment.Right)
            .Columns.Add("编 号", 100, HorizontalAlignment.Right)
            .Columns.Add("软件版本", 80, HorizontalAlignment.Right)
            .Columns.Add("时 间", 90, HorizontalAlignment.Right)
            .Columns.Add("内 存", 80, HorizontalAlignment.Right)
            .Columns.Add("工作模式", 80, HorizontalAlignment.Right)
            .Columns.Add("ModbusTCP", 80, HorizontalAlignment.Right)
        End With
    End Sub

    Private Sub CreatLV()
        LVList.Items.Clear()
        If PcDt Is Nothing Then Exit Sub
        If PcDt.Rows.Count > 0 Then
            Dim i As Int16 = 0
            Dim Litem As ListViewItem
            For Each Dr As DataRow In PcDt.Rows
                ' The item text holds the MAC, which the row click uses to find the matching PcDt
                ' row.
                Litem = LVList.Items.Add(Dr(0))
                Litem.Tag = Dr(0)
                ' Rows 0, 2, 4 and so on are shaded, giving alternating bands.
                If i Mod 2 = 0 Then
                    Litem.BackColor = Color.Gainsboro
                End If
                i += 1
                Litem.SubItems.Add(Dr(1))
                Litem.SubItems.Add(Dr(2))
                ' Shows the ID after its first colon: "SN:1234" gives "1234"; with no colon InStr
                ' returns 0, Mid starts at 1 and the whole text is kept.
                Litem.SubItems.Add(Mid(Dr(3), InStr(Dr(3), ":") + 1))
                ' Keeps what follows the first V and puts a V back in front: "FW V1.6" gives
                ' "V1.6"; text without a V is shown whole with V prefixed.
                Litem.SubItems.Add("V" & Mid(Dr(4), InStr(Dr(4), "V") + 1))
                Litem.SubItems.Add(Dr(7))
                Litem.SubItems.Add(Dr(8))
                ' Val turns a non-numeric mode into 0, and the number indexes WorkMode to get the
                ' mode text.
                Litem.SubItems.Add(WorkMode(CInt(Val(Dr(9)))))
                Litem.SubItems.Add(Dr(10))
            Next
        End If
    End Sub

    Private Sub LVList_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LVList.MouseClick
        Try
            For Each Litem As ListViewItem In LVList.SelectedItems
                Dim Drs() As DataRow
                ' The row is found by the MAC in the item text, so SelMac and SelIP come from PcDt
                ' rather than from the shown columns.
                Drs = PcDt.Select("MAC='" & Litem.SubItems(0).Text.Replace("'", "''") & "'")
                SelMac = Drs(0)(0)
                SelIP = Drs(0)(1)
                If SetMode = 1 Then SetSuper.Visible = True Else SetSuper.Visible = False
                ' Column 7 holds the work-mode text; a device in mode WorkMode(0) can be
                ' configured but not switched, and one in any other mode can only be switched.
                If Litem.SubItems(7).Text = WorkMode(0) Then
                    SetPara.Enabled = True
                    SetSuper.Enabled = True
                    SetChangeMode.Enabled = False
                Else
                    SetPara.Enabled = False
                    SetSuper.Enabled = False
                    SetChangeMode.Enabled = True
                End If

            Next
        Catch ex As Exception

        End Try

    End Sub

    Public Sub DelLineLV(ByVal tag As String)
        ' FindItemWithText returns the first item whose text begins with tag.
        Dim Litem As ListViewItem = LVList.FindItemWithText(tag)
        LVList.Items.Remove(Litem)
    End Sub

    Private Sub TSChargeExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSChargeExcel.Click
        If LVList.Items.Count = 0 Then
            MsgBox("设备列表里无数据，无法导出！", vbCritical, "错误")
            Exit Sub
        End If
        ' The export is tab-separated text given an .xls name and opened with whatever program is
        ' associated with that extension. An older file is deleted first; a file that cannot be
        ' written gives the error box.
        Dim txtfile As String = Application.StartupPath & "\serverlist.xls"
        Try
            If IO.File.Exists(txtfile) Then IO.File.Delete(txtfile)
        Catch ex As Exception
        End Try
        If WriteText(txtfile, 2, ListViewtoString(LVList)) = False Then
            MsgBox("遇到错误，请重试！", vbCritical, "错误")
            Exit Sub
        End If
        Threading.Thread.Sleep(1000)
        OpenWithSystem(txtfile)
    End Sub

    ''' <summary>
    ''' opi 1 appends to an existing file; 2 and any other value create or truncate it. Text is
    ''' written in the system default encoding, and any I/O failure returns False instead of
    ''' throwing.
    ''' </summary>
    Public Function WriteText(ByVal path As String, ByVal opi As Integer, ByVal msg As String) As Boolean
        Try
            Dim FileMode As FileMode
            Dim Sw As StreamWriter

            Select Case opi
                Case 1
                    FileMode = FileMode.Append
                Case 2
                    FileMode = FileMode.Create
                Case Else
                    FileMode = FileMode.Create
            End Select

            Using Fs As New FileStream(path, FileMode)
                Sw = New StreamWriter(Fs, System.Text.Encoding.Default)
                Sw.WriteLine(msg)
                Sw.Close()
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a header line, then one line per item with each cell trimmed; every value is followed
    ''' by a tab, so each line ends in one. Each item needs a subitem for every column, which
    ''' CreatLV provides.
    ''' </summary>
    Public Function ListViewtoString(ByVal LV As ListView) As String
        'data in a string'
        Dim copydata As String = ""
        Dim j As Integer
        Dim k As Integer
        For j = 1 To LV.Columns.Count
            copydata = copydata & LV.Columns(j - 1).Text & vbTab
        Next
        copydata = copydata & vbNewLine
        For j = 0 To LV.Items.Count - 1
            For k = 0 To LV.Columns.Count - 1
                copydata = copydata & LV.Items.Item(j).SubItems.Item(k).Text.Trim & vbTab
            Next
            copydata = copydata & vbNewLine
        Next
        Return copydata
    End Function

    Private Sub TSTCPSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSTCPSet.Click
        ' Opens FrmIP for direct entry with an editable IP box and IsDiect True, unlike SetPara,
        ' which locks the box to the selected device's IP.
        FrmIP.TxtWIFIP.Enabled = True
        FrmIP.IsDiect = True
        FrmIP.ShowInTaskbar = False
        ' FrmIP is not disposed after closing, so its default instance keeps the values set here
        ' until the next opening.
        FrmIP.ShowDialog()
    End Sub

    Private Sub TSAPSET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSAPSET.Click
        ' Prefills a fixed address before the dialog opens, whereas SetSuper prefills the selected
        ' device's IP.
        FrmSet.TxtIP.Text = "192.168.4.1"
        FrmSet.ShowInTaskbar = False
        FrmSet.ShowDialog()
        ' Disposing the default instance makes the next FrmSet access create a new form, so
        ' earlier input is not carried over.
        FrmSet.Dispose()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        FrmPwd.ShowInTaskbar = False
        FrmPwd.ShowDialog()
        FrmPwd.Dispose()
    End Sub

    Private Sub SetPara_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetPara.Click
        If LVList.SelectedItems.Count = 0 Then Exit Sub
        ' The dialog title shows the MAC, and the IP box is locked to the selected device.
        FrmIP.Text = LVList.SelectedItems(0).SubItems(0).Text
        FrmIP.TxtWIFIP.Text = LVList.SelectedItems(0).SubItems(1).Text
        FrmIP.TxtWIFIP.Enabled = False
        FrmIP.IsDiect = False
        FrmIP.ShowInTaskbar = False
        FrmIP.ShowDialog()
    End Sub

    Private Sub SetReStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetReStart.Click
        If MsgBox("已经重启该设备？", vbOKCancel, "提示") = MsgBoxResult.Cancel Then Exit Sub
        ' The confirmation is asked before the list checks, so it appears even when nothing will
        ' be sent.
        If LVList.Items.Count = 0 Then Exit Sub
        If LVList.SelectedItems Is Nothing Then
            Exit Sub
        End If
        Client = New UdpClient(New System.Net.IPEndPoint(IPAddress.Parse(TSCBIP.Text), 0))
        Endpoint = New IPEndPoint(IPAddress.Parse(My.Settings.BroadcastIP), 8866)
        ' Commands take the form "wifiset,<MAC>,<code>" and go to the same broadcast endpoint as
        ' the search, so the MAC picks out the target; SelMac comes from the last row click.
        Dim str As String = "wifiset," & SelMac & ",01"
        UdpSendCode(str)
        Client.Close()
        MsgBox("已经重启WIFI！", vbInformation, "提示")
    End Sub

    Private Sub SetChangeMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetChangeMode.Click
        If MsgBox("已经重启该设备？", vbOKCancel, "提示") = MsgBoxResult.Cancel Then Exit Sub
        If LVList.SelectedItems.Count = 0 Then Exit Sub
        Client = New UdpClient(New System.Net.IPEndPoint(IPAddress.Parse(TSCBIP.Text), 0))
        Endpoint = New IPEndPoint(IPAddress.Parse(My.Settings.BroadcastIP), 8866)
        ' This handler takes the MAC from the selected item's text instead of SelMac.
        Dim str As String = "wifiset," & LVList.SelectedItems(0).SubItems(0).Text & ",02"
        UdpSendCode(str)
        Client.Close()
        ' A fresh search afterwards lets the list show the device's changed mode.
        TSNetSearch_Click(sender, e)
    End Sub

    Private Sub SetSuper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSuper.Click
        If LVList.Items.Count = 0 Then Exit Sub
        If LVList.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        FrmSet.TxtIP.Text = LVList.SelectedItems(0).SubItems(1).Text
        FrmSet.ShowInTaskbar = False
        FrmSet.ShowDialog()
        FrmSet.Dispose()

    End Sub

    Private Sub SetResetWIFI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetResetWIFI.Click
        If MsgBox("是否重置该设备WIFI密码？", vbOKCancel, "提示") = MsgBoxResult.Cancel Then Exit Sub
        If LVList.Items.Count = 0 Then Exit Sub
        If LVList.SelectedItems Is Nothing Then Exit Sub
        Client = New UdpClient(New System.Net.IPEndPoint(IPAddress.Parse(TSCBIP.Text), 0))
        Endpoint = New IPEndPoint(IPAddress.Parse(My.Settings.BroadcastIP), 8866)
        Dim str As String = "wifiset," & SelMac & ",04"
        UdpSendCode(str)
        ' After one second the code-04 command is followed by the same code-01 command that
        ' SetReStart sends alone, both through the client opened here.
        System.Threading.Thread.Sleep(1000)
        str = "wifiset," & SelMac & ",01"
        UdpSendCode(str)
        Client.Close()
        MsgBox("重置该设备WIFI！", vbInformation, "提示")
    End Sub

    Private Sub SetFactory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetFactory.Click
        If MsgBox("是否对该设备恢复出厂设置？", vbOKCancel, "提示") = MsgBoxResult.Cancel Then Exit Sub
        If LVList.Items.Count = 0 Then Exit Sub
        If LVList.SelectedItems Is Nothing Then Exit Sub
        Client = New UdpClient(New System.Net.IPEndPoint(IPAddress.Parse(TSCBIP.Text), 0))
        Endpoint = New IPEndPoint(IPAddress.Parse(My.Settings.BroadcastIP), 8866)
        Dim str As String = "wifiset," & SelMac & ",05"
        UdpSendCode(str)
        ' Same two-step pattern as SetResetWIFI, with code 05 sent first.
        System.Threading.Thread.Sleep(1000)
        str = "wifiset," & SelMac & ",01"
        UdpSendCode(str)
        Client.Close()
        MsgBox("该设备已恢复出厂设置！", vbInformation, "提示")
    End Sub

End Class
