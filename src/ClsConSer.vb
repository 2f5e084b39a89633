Imports System.Net.Sockets
Imports System.Net
Imports System.Threading
''' <summary>
''' TCP client wrapper. ConnectHost runs on its own thread and sets _SocState. Every Send* method
''' reconnects lazily when that flag is False, and each catch clears it. The methods differ only in
''' how they frame the reply.
''' </summary>
Public Class ClsConSer
    Private _SvrIP As String
    Private _SvrPort As String
    Private _ClientSocket As Socket
    ''' <summary>
    ''' True only after a successful Connect. Each Send* failure sets it back to False, so the next
    ''' call reconnects.
    ''' </summary>
    Private _SocState As Boolean = False
    Private SleepDelay As Integer
    ''' <summary>
    ''' Chunk size of the count-framed replies: a header count of N means N full chunks of this
    ''' size, then a remainder.
    ''' </summary>
    Private BagSize As Integer = 1000
    ''' <summary>
    ''' Written by the download loops and exposed through FileRecPrecent.
    ''' </summary>
    Private recprecent As Short
    Public ReadOnly Property IsAvaible() As Boolean
        Get
            Return _SocState
        End Get
    End Property
    Public Sub New(ByVal ip As String, ByVal port As String, ByVal delay As Integer)
        _SvrIP = ip
        _SvrPort = port
        SleepDelay = delay
    End Sub
    ''' <summary>
    ''' Returns at once; IsAvaible stays False until the connect thread finishes, so callers sleep
    ''' before using the socket.
    ''' </summary>
    Public Sub OpenSoc()
        Dim th As New Thread(AddressOf ConnectHost)
        th.Start()
    End Sub
    Private Sub ConnectHost()

        Try
            ' The old socket is closed before it is replaced. A bad address or port makes Parse or
            ' CInt throw, which leaves the state False.
            If _ClientSocket IsNot Nothing Then _ClientSocket.Close()
            _ClientSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
            Dim serverEndPoint As New IPEndPoint(IPAddress.Parse(_SvrIP), CInt(_SvrPort))
            _ClientSocket.Connect(serverEndPoint)
            If _ClientSocket.Connected Then
                _SocState = True
            Else
                _SocState = False
            End If
        Catch ex As Exception
            _SocState = False
        End Try

    End Sub
    ''' <summary>
    ''' Exceptions are swallowed, including the NullReferenceException raised when no socket was
    ''' ever created.
    ''' </summary>
    Public Sub Close()
        Try
            _ClientSocket.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' One Receive of at most BagSize bytes; the result is trimmed to the count read, e.g. 37 bytes
    ''' give a 37-byte array. Any failure returns Nothing.
    ''' </summary>
    Public Function SendDataBytes(ByVal bytes() As Byte) As Byte()
        Try
            If Not _SocState Then
                OpenSoc()
                ' Gives the connect thread SleepDelay ms. If it has not connected by then, Send
                ' throws and the caught result is Nothing.
                Thread.Sleep(SleepDelay)
            End If
            With _ClientSocket
                ' A SendTimeout of 0 means no send timeout. A peer silent for 5000 ms raises a
                ' SocketException, which gives Nothing.
                .SendTimeout = 0
                .Send(bytes)
                .ReceiveTimeout = 5000
                .ReceiveBufferSize = 8192
                Dim recbag(BagSize - 1) As Byte
                Dim Rcount As Integer = .Receive(recbag, recbag.Length, SocketFlags.None)
                Dim rec(Rcount - 1) As Byte
                Array.Copy(recbag, 0, rec, 0, Rcount)
                Return rec
            End With
        Catch ex As SocketException
            _SocState = False
            Return Nothing
        Catch ex As Exception
            _SocState = False
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same exchange as SendDataBytes, with UTF-8 encoding on both sides.
    ''' </summary>
    Public Function SendDataShort(ByVal txtSend As String) As String
        Try
            If Not _SocState Then
                OpenSoc()
                Thread.Sleep(SleepDelay)
            End If

            Dim bytesend As Byte() = System.Text.Encoding.UTF8.GetBytes(txtSend)

            With _ClientSocket
                .SendTimeout = 0
                .Send(bytesend)
                .ReceiveTimeout = 5000
                .ReceiveBufferSize = 8192
                Dim recbag(BagSize - 1) As Byte
                Dim Rcount As Integer = .Receive(recbag, recbag.Length, SocketFlags.None)
                Dim rec(Rcount - 1) As Byte
                Array.Copy(recbag, 0, rec, 0, Rcount)
                Return System.Text.Encoding.UTF8.GetString(rec)
            End With
        Catch ex As SocketException
            _SocState = False
            Return Nothing
        Catch ex As Exception
            _SocState = False
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' The reply starts with a 4-byte count in machine byte order giving the number of full BagSize
    ''' chunks, followed by one trailing piece. For example, count 3 with a 250-byte tail yields
    ''' 3250 bytes.
    ''' </summary>
    Public Function SendDataLong(ByVal txtSend As String) As String

        Try
            If Not _SocState Then
                OpenSoc()
                Thread.Sleep(SleepDelay)
            End If
            Dim bytesend As Byte() = System.Text.Encoding.UTF8.GetBytes(txtSend)
            With _ClientSocket
                .SendTimeout = 0
                .Send(bytesend)
                .ReceiveTimeout = 5000
                .ReceiveBufferSize = BagSize
                Dim headBuf(3) As Byte
                .Receive(headBuf, 4, SocketFlags.None)
                Dim count As Int32 = BitConverter.ToInt32(headBuf, 0)
                Thread.Sleep(10)
                Dim recbag(BagSize - 1) As Byte
                Dim Rcount As Integer
                Dim rec() As Byte
                If count = 0 Then
                    Rcount = .Receive(recbag, recbag.Length, SocketFlags.None)
                    ReDim rec(Rcount - 1)
                    Array.Copy(recbag, 0, rec, 0, Rcount)
                Else
                    ' A negative count is rejected; the exception is caught below and yields
                    ' Nothing.
                    If count < 0 Then Throw New IO.InvalidDataException()
                    Dim bigrec As New IO.MemoryStream()
                    For i As Integer = 0 To count - 1
                        ' A single Receive may return part of a chunk, so ReceiveWhole fills all
                        ' BagSize bytes before they are written.
                        ReceiveWhole(recbag)
                        bigrec.Write(recbag, 0, BagSize)
                    Next
                    ' The remainder is whatever one Receive delivers after the full chunks.
                    Rcount = .Receive(recbag, recbag.Length, SocketFlags.None)
                    bigrec.Write(recbag, 0, Rcount)
                    rec = bigrec.ToArray()
                End If
                Return System.Text.Encoding.UTF8.GetString(rec)
            End With
        Catch ex As SocketException
            _SocState = False
            Return Nothing
        Catch ex As Exception
            _SocState = False
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Here the header is the total byte length, and pieces are read until exactly that many have
    ''' arrived. recbag(65536) holds 65537 bytes, so len 100000 could arrive as 65537 plus 34463.
    ''' </summary>
    Public Function SendDataBig(ByVal txtSend As String) As String
        Try
            If Not _SocState Then
                OpenSoc()
                Thread.Sleep(SleepDelay)
            End If
            Dim bytesend As Byte() = System.Text.Encoding.UTF8.GetBytes(txtSend)
            With _ClientSocket
                .SendTimeout = 0
                .Send(bytesend)
                .ReceiveTimeout = 5000
                .ReceiveBufferSize = 8192
                Dim headBuf(3) As Byte
                .Receive(headBuf, 4, SocketFlags.None)
                Dim len As Long = BitConverter.ToInt32(headBuf, 0)
                Thread.Sleep(10)
                If len < 0 Then Throw New IO.InvalidDataException()
                Dim bigrec As New IO.MemoryStream()
                Dim j As Long = 0
                Do
                    Dim recbag(65536) As Byte
                    Dim Rcount As Integer = .Receive(recbag, recbag.Length, SocketFlags.None)
                    ' Rejects a read that would pass len, and a zero-byte read while bytes are
                    ' still expected.
                    If j + Rcount > len OrElse (Rcount <= 0 AndAlso len > 0) Then Throw New IO.InvalidDataException()
                    bigrec.Write(recbag, 0, Rcount)
                    j += Rcount
                Loop While j <> len
                Return System.Text.Encoding.UTF8.GetString(bigrec.ToArray())
            End With
        Catch ex As SocketException
            _SocState = False
            Return Nothing
        Catch ex As Exception
            _SocState = False
            Return Nothing
        End Try
    End Function
    ''' <summary>Receives until the buffer is full; a closed connection throws.</summary>
    Private Sub ReceiveWhole(ByVal buf() As Byte)
        ' got is both the fill offset and the total so far, e.g. 600 bytes then 400 fill a
        ' 1000-byte buffer.
        Dim got As Integer = 0
        Do
            Dim n As Integer = _ClientSocket.Receive(buf, got, buf.Length - got, SocketFlags.None)
            If n <= 0 Then Throw New IO.InvalidDataException()
            got += n
        Loop While got < buf.Length
    End Sub
    ''' <summary>
    ''' Percentage computed by the last download loop.
    ''' </summary>
    Public ReadOnly Property FileRecPrecent() As Integer
        Get
            Return recprecent
        End Get
    End Property
    ''' <summary>
    ''' Sends the command via SendDataShort and proceeds only if the reply contains "done". The
    ''' reply then uses SendDataLong's chunk framing, and the file at path is created or
    ''' overwritten. Unlike the Send* methods, a failure here returns False without clearing
    ''' _SocState.
    ''' </summary>
    Public Function DownLoadFile(ByVal path As String, ByVal txtSend As String) As Boolean
        Try
            ' A failed SendDataShort returns Nothing, which InStr treats as empty, so the method
            ' returns False.
            If InStr(SendDataShort(txtSend), "done") > 0 Then
                With _ClientSocket
                    .ReceiveBufferSize = BagSize
                    Dim headBuf(3) As Byte
                    .Receive(headBuf, 4, SocketFlags.None)
                    Dim count As Int32 = BitConverter.ToInt32(headBuf, 0)
                    Thread.Sleep(10)
                    Dim recbag(BagSize - 1) As Byte
                    Dim Rcount As Integer
                    Dim rec() As Byte
                    If count = 0 Then
                        Rcount = .Receive(recbag, recbag.Length, SocketFlags.None)
                        ReDim rec(Rcount - 1)
                        Array.Copy(recbag, 0, rec, 0, Rcount)
                    Else
                        If count < 0 Then Throw New IO.InvalidDataException()
                        Dim bigrec As New IO.MemoryStream()
                        For i As Integer = 0 To count - 1
                            ReceiveWhole(recbag)
                            bigrec.Write(recbag, 0, BagSize)
                            ' Computed after chunk i is written and truncated by Int; with count 4
                            ' it reads 0, 25, 50, 75.
                            recprecent = CShort(Int(i / count * 100))
                        Next
                        Rcount = .Receive(recbag, recbag.Length, SocketFlags.None)
                        bigrec.Write(recbag, 0, Rcount)
                        rec = bigrec.ToArray()
                    End If
                    Using fs As New IO.FileStream(path, IO.FileMode.Create, IO.FileAccess.Write)
                        fs.Write(rec, 0, rec.Length)
                    End Using
                End With
                Return True
            Else

                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Like SendDataBig, but the length header is read as unsigned 32-bit, so it cannot be negative
    ''' and needs no sign check.
    ''' </summary>
    Public Function DownLoadFileH(ByVal path As String, ByVal txtSend As String) As Boolean
        Try
            If InStr(SendDataShort(txtSend), "done") > 0 Then
                With _ClientSocket
                    .ReceiveBufferSize = 8192
                    Dim headBuf(3) As Byte
                    .Receive(headBuf, 4, SocketFlags.None)
                    Dim len As Long = BitConverter.ToUInt32(headBuf, 0)
                    Thread.Sleep(10)
                    Dim bigrec As New IO.MemoryStream()
                    Dim j As Long = 0
                    Do
                        Dim recbag(65536) As Byte
                        Dim Rcount As Integer = .Receive(recbag, recbag.Length, SocketFlags.None)
                        If j + Rcount > len OrElse (Rcount <= 0 AndAlso len > 0) Then Throw New IO.InvalidDataException()
                        bigrec.Write(recbag, 0, Rcount)
                        j += Rcount
                        ' For example, len 200000 after a first piece of 65537 bytes gives 32.
                        recprecent = CShort(Int(j / len * 100))
                    Loop Until j = len

                    ' The whole reply is buffered in memory, then written to path, replacing any
                    ' existing file.
                    Using fs As New IO.FileStream(path, IO.FileMode.Create, IO.FileAccess.Write)
                        bigrec.WriteTo(fs)
                    End Using
                End With
                Return True
            Else

                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function
End Class
