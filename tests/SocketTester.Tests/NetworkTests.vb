Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' The three modes of the main window against a peer socket of the test's own on 127.0.0.1.
''' </summary>
Public Class NetworkTests
    Implements IDisposable

    Private ReadOnly f As frmMain

    Public Sub New()
        ' Reset restores the default settings before the form reads them on load. Dispose resets
        ' again, so this test's saved options do not reach the next test.
        SocketTester.My.MySettings.Default.Reset()
        f = OpenMain()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
        SocketTester.My.MySettings.Default.Reset()
    End Sub

    ''' <summary>
    ''' Does one read of up to n bytes with a 3-second timeout. A peer whose other end has closed
    ''' gets 0 bytes, and so an empty string, which the tests use to see that the form closed the
    ''' connection. A timeout throws and fails the test.
    ''' </summary>
    Private Shared Function Read(c As TcpClient, Optional n As Integer = 100) As String
        Dim buf(n - 1) As Byte
        c.ReceiveTimeout = 3000
        Return Encoding.ASCII.GetString(buf, 0, c.GetStream.Read(buf, 0, n))
    End Function

    Private Shared Sub Write(c As TcpClient, s As String)
        ' Uses the character count as the byte count, which holds for ASCII text only.
        c.GetStream.Write(Encoding.ASCII.GetBytes(s), 0, s.Length)
    End Sub

    Private Sub Send(s As String)
        f.rtbSend.Text = s
        f.btnTxData.PerformClick()
    End Sub

    <Fact>
    Public Sub UdpOpensSendsReceivesAndCloses()
        ' Port 0 lets the system pick a free port. OpenUdp reads it back and sets it as the form's
        ' remote port.
        Using peer As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            OpenUdp(f, "5101", peer)
            Send("hello")
            Dim from As IPEndPoint = Nothing
            Assert.Equal("hello", Encoding.ASCII.GetString(peer.Receive(from)))
            ' The datagram comes from 5101, so the form sends from the port it bound.
            Assert.Equal(5101, from.Port)
            ' The Tx counter changes in the send callback, off the test's thread, so the test
            ' waits for it.
            Assert.True(WaitFor(Function() f.tsslblTx.Text = "Tx: 5 Bytes"))
            peer.Send(Encoding.ASCII.GetBytes("pong"), 4, from)
            Assert.True(WaitFor(Function() f.rtbLog.Text = "pong" AndAlso f.tsslblRx.Text = "Rx: 4 Bytes"))
            f.btnConn.PerformClick()
            Assert.True(WaitFor(Function() f.btnConn.Text = "Open"))
            ' Closing the endpoint also disables Send.
            Assert.False(f.btnTxData.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub UdpSendWithoutRemoteHostAsksForIt()
        f.cboProt.SelectedIndex = 0
        f.txtLPort.Text = "5102"
        f.btnConn.PerformClick()
        f.cboRIp.Text = ""
        ' With no remote host, the send stops at a dialog before any bytes go out, so the counter
        ' stays at zero. A zero count is written with the singular Byte.
        Assert.Equal({"Please input remote host name or IP address."}, Dialogs(Sub() Send("x")))
        Assert.Equal("Tx: 0 Byte", f.tsslblTx.Text)
        ' Closes the UDP endpoint opened above.
        f.btnConn.PerformClick()
    End Sub

    <Fact>
    Public Sub TcpClientConnectsSendsReceivesAndDisconnects()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Try
            ' In TCP client mode, the local IP box and the local port box hold the server's
            ' address and port.
            f.cboProt.SelectedIndex = 1
            f.cboLIP.Text = "127.0.0.1"
            f.txtLPort.Text = CType(listener.LocalEndpoint, IPEndPoint).Port.ToString
            f.btnConn.PerformClick()
            ' AcceptTcpClient blocks until the form's connect arrives. The click returns before
            ' the connection is made.
            Using peer = listener.AcceptTcpClient()
                ' The connect handler sets its controls one by one from the socket's thread; Send is
                ' enabled after the button text and state.
                Assert.True(WaitFor(Function() f.btnConn.Text = "Disconnect" AndAlso f.tssLblState.Text = "Connected" AndAlso f.btnTxData.Enabled))
                Send("hi")
                Assert.Equal("hi", Read(peer))
                Write(peer, "yo")
                Assert.True(WaitFor(Function() f.rtbLog.Text = "yo"))
                ' Disconnecting raises no error dialog within a second, and the button turns back
                ' at once.
                Assert.Empty(Dialogs(Sub() f.btnConn.PerformClick(), ms:=1000))
                Assert.Equal("Connect", f.btnConn.Text)
                ' The empty read shows that the peer saw the form close the connection.
                Assert.Equal("", Read(peer))
            End Using
            ' The peer closing its side returns the form to Connect, and the form closes its own.
            f.btnConn.PerformClick()
            Using peer = listener.AcceptTcpClient()
                Assert.True(WaitFor(Function() f.btnConn.Text = "Disconnect"))
                ' Shutting down only the peer's sending side makes the form read end of stream,
                ' while the peer can still read.
                peer.Client.Shutdown(SocketShutdown.Send)
                Assert.Empty(Dialogs(Sub() WaitFor(Function() f.btnConn.Text = "Connect"), ms:=1000))
                Assert.Equal("Connect", f.btnConn.Text)
                ' The form closed its own side too, so the peer reads end of stream.
                Assert.Equal("", Read(peer))
            End Using
        Finally
            ' The listener is stopped in Finally, so a failed assert does not leave the port
            ' listening.
            listener.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub TcpClientRemembersTheLastFiveServersAcrossStarts()
        Dim listener As New TcpListener(IPAddress.Any, 0)
        listener.Start()
        Dim port As String = CType(listener.LocalEndpoint, IPEndPoint).Port.ToString
        f.cboProt.SelectedIndex = 1
        Try
            For Each host In {"127.0.0.1", "127.0.0.2", "127.0.0.3", "127.0.0.4", "127.0.0.5", "127.0.0.6", "127.0.0.2"}
                f.cboLIP.Text = host
                f.txtLPort.Text = port
                f.btnConn.PerformClick()
                ' Disposing the accepted client closes the connection, which returns the form to
                ' Connect before the next host.
                Using peer = listener.AcceptTcpClient()
                    Assert.True(WaitFor(Function() f.btnConn.Text = "Disconnect"))
                End Using
                Assert.True(WaitFor(Function() f.btnConn.Text = "Connect"))
            Next
        Finally
            listener.Stop()
        End Try
        Dim expected = {"127.0.0.2", "127.0.0.6", "127.0.0.5", "127.0.0.4", "127.0.0.3"}
        Assert.Equal(expected, f.cboLIP.Items.Cast(Of String))
        ' Closing the form stores the list and the port in the settings, which the next form reads
        ' on load.
        f.Close()
        Using restarted = OpenMain()
            Assert.Equal(expected, restarted.cboLIP.Items.Cast(Of String))
            Assert.Equal(port, restarted.txtLPort.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TcpClientConnectionRefusedShowsErrorAndStaysReady()
        f.cboProt.SelectedIndex = 1
        f.cboLIP.Text = "127.0.0.1"
        ' Nothing is expected to listen on 5103, so the connect is refused. The error shows as a
        ' dialog, and the controls are enabled again for another try.
        f.txtLPort.Text = "5103"
        Assert.Equal({"Connection refused"}, Dialogs(Sub() f.btnConn.PerformClick()))
        Assert.Equal("Connect", f.btnConn.Text)
        Assert.True(f.cboLIP.Enabled AndAlso f.tsbConnect.Enabled)
    End Sub

    <Fact>
    Public Sub TcpServerListsClientsSendsRemovesAndCloses()
        f.cboProt.SelectedIndex = 2
        f.txtLPort.Text = "5104"
        f.btnConn.PerformClick()
        ' Listening starts within the click, so the text is checked without waiting.
        Assert.Equal("Close", f.btnConn.Text)
        Using c1 As New TcpClient(f.cboLIP.Text, 5104), c2 As New TcpClient(f.cboLIP.Text, 5104)
            ' The remote list holds a Send to all entry with the client count, then one entry per
            ' client, so two clients make three items.
            Assert.True(WaitFor(Function() f.cboRIp.Items.Count = 3))
            Assert.Equal("Send to all (2)", f.cboRIp.Items(0))
            ' Each client entry ends with a colon and the client's endpoint as the server sees it,
            ' so c1's entry is found by c1's local endpoint.
            Dim item1 = f.cboRIp.Items.Cast(Of String).Single(Function(s) s.EndsWith(":" & c1.Client.LocalEndPoint.ToString))
            f.cboRIp.SelectedItem = item1
            ' A selected client entry sends to that client only. Entry 0 sends to every client.
            Send("one")
            Assert.Equal("one", Read(c1))
            f.cboRIp.SelectedIndex = 0
            Send("all")
            Assert.Equal("all", Read(c1))
            Assert.Equal("all", Read(c2))
            Write(c2, "from2")
            Assert.True(WaitFor(Function() f.rtbLog.Text = "from2"))
            f.cboRIp.SelectedItem = item1
            ' Removing the selected entry closes that client's connection: c1 reads end of stream
            ' and its entry goes.
            f.btnRemoveConn.PerformClick()
            Assert.Equal("", Read(c1))
            Assert.True(WaitFor(Function() f.cboRIp.Items.Count = 2 AndAlso Not f.cboRIp.Items.Contains(item1)))
            ' A client that leaves is taken off the list, also when it resets the connection with
            ' data unread.
            Send("bye")
            ' Waits until bye is sitting unread at c2, so that closing with a zero linger timeout
            ' resets the connection instead of closing it cleanly.
            Assert.True(WaitFor(Function() c2.Available > 0))
            c2.Client.Close(0)
            Assert.Empty(Dialogs(Sub() WaitFor(Function() f.cboRIp.Items.Count = 1), ms:=1000))
            ' The all entry counts the clients still connected, which is now none.
            Assert.Equal("Send to all (0)", f.cboRIp.Items(0))
        End Using
        Using c3 As New TcpClient(f.cboLIP.Text, 5104)
            Assert.True(WaitFor(Function() f.cboRIp.Items.Count = 2))
            ' Closing the server ends every client connection as well as the listener. c3 reads
            ' end of stream, and the list is back to its all entry.
            f.tsmServerClose.PerformClick()
            Assert.Equal("", Read(c3))
            Assert.True(WaitFor(Function() f.btnConn.Text = "Listen"))
            Assert.Equal({"Send to all (0)"}, f.cboRIp.Items.Cast(Of String))
        End Using
    End Sub

    <Fact>
    Public Sub TcpServerTakes32ClientsEndsThe33rdAndReusesAFreedSlot()
        f.cboProt.SelectedIndex = 2
        f.txtLPort.Text = "5107"
        f.btnConn.PerformClick()
        Dim clients As New List(Of TcpClient)
        Try
            ' Each client is waited for before the next one, so the list count rises one at a
            ' time.
            For Each unused In Enumerable.Range(1, 32)
                clients.Add(New TcpClient(f.cboLIP.Text, 5107))
                Assert.True(WaitFor(Function() f.cboRIp.Items.Count = clients.Count + 1))
            Next
            Using extra As New TcpClient(f.cboLIP.Text, 5107)
                ' The system accepts the 33rd connection and the form then ends it, so it reads
                ' end of stream rather than timing out.
                Assert.Equal("", Read(extra))
            End Using
            ' Freeing one of the 32 slots lets the next client in. The list is back to 33 items,
            ' and the count shows 32.
            clients(5).Close()
            Assert.True(WaitFor(Function() f.cboRIp.Items.Count = 32))
            clients.Add(New TcpClient(f.cboLIP.Text, 5107))
            Assert.True(WaitFor(Function() f.cboRIp.Items.Count = 33))
            Assert.Equal("Send to all (32)", f.cboRIp.Items(0))
        Finally
            ' The button closes the listening server before the clients are closed.
            f.btnConn.PerformClick()
            clients.ForEach(Sub(c) c.Close())
        End Try
    End Sub

    <Fact>
    Public Sub TcpServerOnTakenPortShowsError()
        f.cboProt.SelectedIndex = 2
        ' Another listener on the form's default local address takes port 5105 first.
        Dim other As New TcpListener(IPAddress.Parse(f.cboLIP.Text), 5105)
        other.Start()
        Try
            f.txtLPort.Text = "5105"
            Dim shown = Dialogs(Sub() f.btnConn.PerformClick())
            ' The bind failure comes back as a single dialog whose text contains the socket
            ' error's message, and the form stays ready to listen.
            Assert.Contains("Address already in use", Assert.Single(shown))
            Assert.Equal("Listen", f.btnConn.Text)
        Finally
            other.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub LoopSendRepeatsUntilStop()
        Using peer As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            OpenUdp(f, "5106", peer)
            f.chkLoopSend.Checked = True
            ' With loop send on and a 50 ms interval, the Send button starts a loop and turns into
            ' Stop.
            f.numLoopSendInterval.Value = 50
            Send("tick")
            Assert.Equal("Stop", f.btnTxData.Text)
            ' Twelve bytes is three sends of the four-byte tick.
            Assert.True(WaitFor(Function() peer.Available > 0 AndAlso f.tsslblTx.Text = "Tx: 12 Bytes"))
            f.btnTxData.PerformClick()
            Assert.Equal("Send", f.btnTxData.Text)
            ' Pumping lets datagrams still on their way arrive before they are counted. Each one
            ' must be a whole tick.
            Pump(300)
            Dim count As Integer = 0
            Dim from As IPEndPoint = Nothing
            Do While peer.Available > 0
                Assert.Equal("tick", Encoding.ASCII.GetString(peer.Receive(from)))
                count += 1
            Loop
            ' A second wait with nothing new arriving shows that the loop stopped at the Stop
            ' click.
            Pump(300)
            ' There are at least three, since the Tx counter reached twelve bytes before the stop.
            Assert.True(count >= 3)
            Assert.Equal(0, peer.Available)
            ' An interval typed as 0 runs as the least that the box takes.
            f.numLoopSendInterval.Text = "0"
            Send("tick")
            Assert.Equal("Stop", f.btnTxData.Text)
            ' The value reads 1 once the send starts with the box holding 0.
            Assert.Equal(1D, f.numLoopSendInterval.Value)
            f.btnTxData.PerformClick()
            ' Stops the loop, then closes the endpoint.
            f.btnConn.PerformClick()
        End Using
    End Sub
End Class
