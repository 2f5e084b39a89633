' Device stand-in, not a device: it stands in for the Wi-Fi serial-server devices that WIFIBC finds
' and configures, so that the program can be run and tested on loopback. Each device keeps its
' parameter block, register text and access point in memory; together they answer the search and
' the "wifiset" commands on UDP 127.0.0.1:8866, and each answers the parameter commands on TCP
' port 502 of its own address.
' Start: mono DeviceStub.exe 127.0.0.2 127.0.0.3 (one device an address; these two by default).
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Class Device
    Public ReadOnly Mac As String
    Public Address As String
    Public Block As String
    Public Register As String
    Private ReadOnly DhcpAddress As String
    Private ReadOnly FirstBlock As String
    Private ReadOnly FirstRegister As String
    Private ReadOnly FirstApName As String
    Private Const FirstApPwd As String = "12345678"
    Private Started As DateTime = DateTime.Now
    Private Listener As TcpListener

    Public Sub New(ByVal ip As String)
        DhcpAddress = ip
        Address = ip
        Dim b() As Byte = IPAddress.Parse(ip).GetAddressBytes()
        Mac = String.Format("AC:CF:23:{0:X2}:{1:X2}:{2:X2}", b(1), b(2), b(3))
        FirstApName = "WIFI-" & Mac.Replace(":", "").Substring(8)
        FirstBlock = String.Join(vbCrLf, "[Network]", "IsDHCP=1", "StaIP=" & ip, "StaMask=255.0.0.0",
            "StaGw=127.0.0.1", "ApName=" & FirstApName, "ApPwd=" & FirstApPwd,
            "[Function]", "IsHttp=0", "IsModTcp=0", "IsCom=1",
            "[Upload]", "HttpUrl=http://127.0.0.1/upload", "User=", "Password=", "IsTime=0",
            "UploadPeriode=60", "MqttSvr=127.0.0.1", "MqttPort=1883", "Topic=wifi/data") & vbCrLf
        FirstRegister = String.Join(vbCrLf, "[register]", "eng=1", "addr=1", "start=0", "length=16") & vbCrLf
        Block = FirstBlock
        Register = FirstRegister
        Listen()
    End Sub

    ''' <summary>The block's lines, whether the program sent them with CRLF or LF.</summary>
    Private Function Lines() As String()
        Return Block.Split({vbCrLf, vbLf}, StringSplitOptions.None)
    End Function

    Public Function Value(ByVal key As String) As String
        For Each line As String In Lines()
            If line.StartsWith(key & "=") Then Return line.Substring(key.Length + 1)
        Next
        Return ""
    End Function

    Public Sub SetValue(ByVal key As String, ByVal text As String)
        Dim all() As String = Lines()
        For i As Integer = 0 To all.Length - 1
            If all(i).StartsWith(key & "=") Then all(i) = key & "=" & text
        Next
        Block = String.Join(vbCrLf, all)
    End Sub

    ''' <summary>The answer to "standwifi": MAC,IP,mask,gateway,ID,TYPE,VER,time,mem,ishttp,ismodtcp.</summary>
    Public Function SearchReply() As String
        SyncLock Me
            Dim b() As Byte = IPAddress.Parse(DhcpAddress).GetAddressBytes()
            Return String.Join(",", Mac, Address, Value("StaMask"), Value("StaGw"), "ID:" & (10000 + b(2) * 256 + b(3)),
                "WIFI-232", "fw V1.6.3", CInt((DateTime.Now - Started).TotalSeconds) & "s", "40960",
                Value("IsHttp"), Value("IsModTcp"))
        End SyncLock
    End Function

    ''' <summary>"wifiset,MAC,code": 01 restart, 02 setting mode, 04 Wi-Fi reset, 05 factory reset.</summary>
    Public Sub Command(ByVal code As String)
        SyncLock Me
            Select Case code
                Case "01"
                    Restart()
                Case "02"
                    SetValue("IsHttp", "0")
                    Restart()
                Case "04"
                    SetValue("ApName", FirstApName)
                    SetValue("ApPwd", FirstApPwd)
                Case "05"
                    Block = FirstBlock
                    Register = FirstRegister
            End Select
        End SyncLock
    End Sub

    ''' <summary>A restart applies the block: with IsDHCP=0 the device takes StaIP as its address.</summary>
    Private Sub Restart()
        Started = DateTime.Now
        Dim ip As String = If(Value("IsDHCP") = "0", Value("StaIP"), DhcpAddress)
        If ip <> Address Then
            Address = ip
            Listen()
        End If
    End Sub

    Public Function Answer(ByVal cmd As String) As String
        SyncLock Me
            If cmd = "dtuget=allparameter" Then Return Block
            If cmd = "dtuget=allregister" Then Return Register
            If cmd = "dtuset=restart" Then
                Restart()
            ElseIf cmd.StartsWith("dtuset=allparameter=") Then
                Block = cmd.Substring(20)
            ElseIf cmd.StartsWith("dtuset=allregister=") Then
                Register = cmd.Substring(19)
            ElseIf cmd.StartsWith("dtuset=setwifi=") AndAlso cmd.Contains(",") Then
                Dim ap() As String = cmd.Substring(15).Split({","c}, 2)
                SetValue("ApName", ap(0))
                SetValue("ApPwd", ap(1))
            Else
                Return "error"
            End If
            Return "ok"
        End SyncLock
    End Function

    Private Sub Listen()
        [Stop]()
        Listener = New TcpListener(IPAddress.Parse(Address), 502)
        Listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        Try
            Listener.Start()
        Catch ex As SocketException
            Console.WriteLine("device " & Mac & " cannot listen on " & Address & ": " & ex.Message)
            Exit Sub
        End Try
        Dim own As TcpListener = Listener
        Dim th As New Thread(Sub()
                                 Try
                                     Do
                                         Dim client As TcpClient = own.AcceptTcpClient()
                                         Dim serve As New Thread(Sub() Me.Serve(client))
                                         serve.IsBackground = True
                                         serve.Start()
                                     Loop
                                 Catch ex As Exception
                                 End Try
                             End Sub)
        th.IsBackground = True
        th.Start()
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Try
            Using client
                Dim stream As NetworkStream = client.GetStream()
                Dim buf(8191) As Byte
                Do
                    Dim n As Integer = stream.Read(buf, 0, buf.Length)
                    If n <= 0 Then Exit Do
                    Dim reply() As Byte = Encoding.UTF8.GetBytes(Answer(Encoding.UTF8.GetString(buf, 0, n)))
                    stream.Write(reply, 0, reply.Length)
                Loop
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Public Sub [Stop]()
        If Listener IsNot Nothing Then Listener.Stop()
    End Sub
End Class

Public Class DeviceStub
    Public ReadOnly Devices As New List(Of Device)
    Private ReadOnly Udp As UdpClient
    Private Stopped As Boolean

    Public Sub New(ByVal ParamArray addresses() As String)
        For Each ip As String In addresses
            Devices.Add(New Device(ip))
        Next
        Udp = New UdpClient(New IPEndPoint(IPAddress.Loopback, 8866))
        Dim th As New Thread(AddressOf Receive)
        th.IsBackground = True
        th.Start()
    End Sub

    Private Sub Receive()
        Dim sender As New IPEndPoint(IPAddress.Any, 0)
        Do
            Try
                Dim text As String = Encoding.ASCII.GetString(Udp.Receive(sender))
                Dim f() As String = text.Split(","c)
                For Each d As Device In Devices
                    If text = "standwifi" Then
                        Dim reply() As Byte = Encoding.ASCII.GetBytes(d.SearchReply())
                        Udp.Send(reply, reply.Length, sender)
                    ElseIf f.Length = 3 AndAlso f(0) = "wifiset" AndAlso f(1) = d.Mac Then
                        d.Command(f(2))
                    End If
                Next
            Catch ex As Exception When Stopped
                Exit Sub
            Catch ex As SocketException
            End Try
        Loop
    End Sub

    Public Sub [Stop]()
        Stopped = True
        Udp.Close()
        For Each d As Device In Devices
            d.Stop()
        Next
    End Sub
End Class

Module Program
    Sub Main(ByVal args() As String)
        If args.Length = 0 Then args = {"127.0.0.2", "127.0.0.3"}
        Dim stub As New DeviceStub(args)
        For Each d As Device In stub.Devices
            Console.WriteLine("device " & d.Mac & " at " & d.Address)
        Next
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Module
