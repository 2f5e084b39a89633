''' <summary>
''' Module-wide state and helpers shared across the program. MyClient holds the one ClsConSer in
''' use, and CheckServerIp replaces it. SelIP, SelMac and SetMode are plain globals. WorkMode holds
''' the labels of the five report modes. The two text helpers treat a string as CRLF-separated lines
''' of key=value form: GetIniInfo reads a value and WriteInfo rewrites matching lines.
''' </summary>
Module ClsPub
    Public SelIP As String
    Public SelMac As String
    Public SetMode As Short = 0
    Public WorkMode() As String = {"串口服务器", "Http上报", "Mqtt上报", "HJ212上报", "TCP上报"}
    Public MyClient As ClsConSer

    ''' <summary>
    ''' Opens a file or an address with the system's handler. Mono's shell execute finds xdg-open but
    ''' does not start it, so there xdg-open is started by name.
    ''' </summary>
    Sub OpenWithSystem(ByVal target As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            System.Diagnostics.Process.Start("xdg-open", """" & target & """")
        Else
            System.Diagnostics.Process.Start(target)
        End If
    End Sub
    Function CheckServerIp(ByVal ip As String, ByVal port As String) As Boolean
        If MyClient IsNot Nothing Then
            MyClient.Close()
            MyClient = Nothing
        End If
        ' Any earlier client is closed first, so only one socket stays open; 500 is also the new
        ' client's reconnect wait.
        MyClient = New ClsConSer(ip, port, 500)
        MyClient.OpenSoc()
        ' The connect runs on another thread, so a connection still pending after this fixed 500
        ' ms wait is reported as False.
        Threading.Thread.Sleep(500)
        If MyClient.IsAvaible Then
            Return True
        Else
            Return False
        End If
    End Function
    Function GetIniInfo(ByVal Title As String, ByVal Txt As String) As String
        Dim temps() As String = Split(Txt, vbCrLf)
        GetIniInfo = ""
        For i As Integer = 0 To temps.Length - 1
            If InStr(temps(i), Title) > 0 Then
                ' Takes the text after the last "=" of the first line containing Title, e.g.
                ' "Port=8080" gives "8080"; a line with no "=" is returned whole.
                GetIniInfo = Mid(temps(i), InStrRev(temps(i), "=") + 1)
                Exit For
            End If
        Next
    End Function
    Function WriteInfo(ByVal Txt As String, ByVal Title As String, ByVal Content As String) As String
        Dim temps() As String = Split(Txt, vbCrLf)
        WriteInfo = ""
        For i As Integer = 0 To temps.Length - 1
            If InStr(temps(i), Title) > 0 Then
                ' Every line containing Title is replaced, not only the first, and empty lines are
                ' dropped from the result.
                temps(i) = Title & "=" & Content
            End If
            If temps(i) <> "" Then
                WriteInfo &= temps(i) & vbCrLf
            End If
        Next
    End Function
End Module
