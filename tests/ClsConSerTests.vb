Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>ClsConSer's public calls against a TcpListener peer on loopback.</summary>
Public Class ClsConSerTests
    ''' <summary>
    ''' Data is 3234 bytes cycling through codes 65 to 90, so it decodes as ASCII unchanged and can
    ''' be compared as text.
    ''' </summary>
    Private ReadOnly Data() As Byte = Enumerable.Range(0, 3234).Select(Function(i) CByte(65 + i Mod 26)).ToArray()

    ''' <summary>A peer that reads one request, then writes each answer in turn; returns its port.</summary>
    Private Shared Function Peer(ByVal ParamArray answers()() As Byte) As Integer
        ' Port 0 lets the system pick a free port. After Start it is read back from LocalEndpoint
        ' and returned to the caller.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim th As New Thread(Sub()
                                 Try
                                     Using client = listener.AcceptTcpClient()
                                         Dim stream = client.GetStream()
                                         Dim request(999) As Byte
                                         ' One read of up to 1000 bytes takes the request, and its
                                         ' content is never checked.
                                         stream.Read(request, 0, request.Length)
                                         For Each chunk In answers
                                             stream.Write(chunk, 0, chunk.Length)
                                             ' The pause spaces out the writes, so the client
                                             ' receives each answer apart from the next.
                                             Thread.Sleep(100)
                                         Next
                                         ' The connection stays open for half a second after the
                                         ' last answer. An IOException from a client that closed
                                         ' first is swallowed, and the listener is then stopped.
                                         Thread.Sleep(500)
                                     End Using
                                 Catch ex As IO.IOException
                                 End Try
                                 listener.Stop()
                             End Sub)
        th.IsBackground = True
        th.Start()
        Return CType(listener.LocalEndpoint, IPEndPoint).Port
    End Function

    Private Shared Function Ascii(ByVal s As String) As Byte()
        Return Text.Encoding.ASCII.GetBytes(s)
    End Function

    ''' <summary>The header for three packets, then the packets in halves and the remainder, each written alone.</summary>
    Private Function InPieces() As Byte()()
        ' The header is the Integer 3 as the four bytes BitConverter gives in the machine's byte
        ' order.
        Dim pieces As New List(Of Byte()) From {BitConverter.GetBytes(3)}
        ' In steps of 500, Data gives six 500-byte pieces and a last piece of 234 bytes, each
        ' written on its own.
        For i As Integer = 0 To Data.Length - 1 Step 500
            pieces.Add(Data.Skip(i).Take(500).ToArray())
        Next
        Return pieces.ToArray()
    End Function

    Private Shared Function Client(ByVal port As Integer) As ClsConSer
        Return New ClsConSer("127.0.0.1", port.ToString(), 300)
    End Function

    <Fact>
    Public Sub SendDataShortReturnsTheAnswer()
        Assert.Equal("ok", Client(Peer(Ascii("ok"))).SendDataShort("dtuset=restart"))
    End Sub

    <Fact>
    Public Sub SendDataBytesReturnsTheAnswersBytes()
        Assert.Equal(New Byte() {1, 2, 250}, Client(Peer({1, 2, 250})).SendDataBytes({9}))
    End Sub

    <Fact>
    Public Sub SendDataLongJoinsThePacketsAndTheRemainder()
        ' The same bytes arrive first as a header plus one block and then in seven pieces. Both
        ' replies must give the same string.
        Dim answer = Client(Peer(BitConverter.GetBytes(3), Data)).SendDataLong("get")
        Assert.Equal(Text.Encoding.ASCII.GetString(Data), answer)
        Assert.Equal(answer, Client(Peer(InPieces())).SendDataLong("get"))
    End Sub

    <Fact>
    Public Sub SendDataBigReadsTheGivenLength()
        ' Here the header is the total length, 3234, rather than a count.
        Dim answer = Client(Peer(BitConverter.GetBytes(Data.Length), Data)).SendDataBig("get")
        Assert.Equal(Text.Encoding.ASCII.GetString(Data), answer)
    End Sub

    <Fact>
    Public Sub DownLoadFileWritesThePacketsAfterDone()
        Dim file = IO.Path.GetTempFileName()
        ' The peer answers "done" before the header and data. The second call reuses the file, so
        ' the file must end up holding exactly Data again.
        Assert.True(Client(Peer(Ascii("done"), BitConverter.GetBytes(3), Data)).DownLoadFile(file, "file"))
        Assert.Equal(Data, IO.File.ReadAllBytes(file))
        Assert.True(Client(Peer({Ascii("done")}.Concat(InPieces()).ToArray())).DownLoadFile(file, "file"))
        Assert.Equal(Data, IO.File.ReadAllBytes(file))
    End Sub

    <Fact>
    Public Sub DownLoadFileHWritesTheLengthAfterDoneWithProgress()
        Dim file = IO.Path.GetTempFileName()
        Dim con = Client(Peer(Ascii("done"), BitConverter.GetBytes(Data.Length), Data))
        Assert.True(con.DownLoadFileH(file, "file"))
        Assert.Equal(Data, IO.File.ReadAllBytes(file))
        Assert.Equal(100, con.FileRecPrecent)
    End Sub

    <Fact>
    Public Sub NoDoneReturnsFalseAndNoPeerGivesNothing()
        ' "busy" in place of "done" is expected to give False.
        Assert.False(Client(Peer(Ascii("busy"))).DownLoadFile(IO.Path.GetTempFileName(), "file"))
        ' A listener that has been started and then stopped leaves a port with nothing listening.
        ' The connect fails, and SendDataShort is expected to return Nothing.
        Dim gone As New TcpListener(IPAddress.Loopback, 0)
        gone.Start()
        Dim port = CType(gone.LocalEndpoint, IPEndPoint).Port
        gone.Stop()
        Assert.Null(Client(port).SendDataShort("dtuget=allparameter"))
    End Sub
End Class
