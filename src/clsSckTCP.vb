' Wraps one TCP socket that works either as a single outgoing client or as a listening server with
' up to 32 accepted sessions. It uses the Begin/End asynchronous socket calls and reports every
' outcome through events, which may be raised on thread-pool threads. On the client path, Connect
' leads to ConnectCallback and then Receive, and ReceiveCallback re-arms itself until the peer
' closes. On the server path, Listen leads to AcceptCallback, which puts each connection into a
' slot of the shared arrays and starts its receive loop. isServer must be set to match the role,
' because ReceiveCallback uses it to choose between ServerDisconnect and CloseConnection.
Imports System.Net
Imports System.Net.Sockets

Public Class clsSckTCP
    ''' <summary>
    ''' dat is the whole receive buffer, and only its first len bytes are new. The same buffer is
    ''' handed to the next BeginReceive straight after the event, so a handler must copy what it
    ''' keeps.
    ''' </summary>
    Public Event DataArrival(ByVal len As Integer, ByVal dat As Byte())
    Public Event Connected()
    Public Event Disconnected(ByVal ipEndPnt As IPEndPoint)
    Public Event Sent(sentBytes As Long)
    Public Event SocketError(err As SocketException)
    Public Event Listened()
    Public Event ClientAccepted(ip As String, port As Integer, index As Integer)
    Public Event ConnectError(desc As String)
    Public Event ServerClosed()
    ''' <summary>
    ''' Shared, so Connect, Receive, Send and Disconnect on every instance all work on the same
    ''' client socket.
    ''' </summary>
    Dim Shared sck As Socket
    Private _isConnected As Boolean
    Private _remIpAddrStr As String
    Private _remPort As String
    Private _clientCount As Integer = 0
    Private _isServer As Boolean

    Property isConnected() As Boolean
        Get
            Return _isConnected
        End Get
        Set(ByVal value As Boolean)
            _isConnected = value
        End Set
    End Property

    Property isServer() As Boolean
        Get
            Return _isServer
        End Get
        Set(ByVal value As Boolean)
            _isServer = value
        End Set
    End Property

    Property RemIpAddrStr() As String
        Get
            Return _remIpAddrStr
        End Get
        Set(ByVal value As String)
            _remIpAddrStr = value
        End Set
    End Property

    Property RemPortStr() As String
        Get
            Return _remPort
        End Get
        Set(ByVal value As String)
            _remPort = value
        End Set
    End Property

    ReadOnly Property ClientCount() As Integer
        Get
            Return _clientCount
        End Get
    End Property

    ''' <summary>
    ''' Each call makes a fresh IPv4 socket with Nagle's delay turned off, so the Connected check is
    ''' false and the connect always starts. ConnectCallback reports the outcome as Connected or
    ''' SocketError.
    ''' </summary>
    Public Sub Connect(ByVal ipAddr As IPAddress, ByVal nPort As Integer)
        Try
            Dim remEP As New IPEndPoint(ipAddr, nPort)
            sck = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
            sck.NoDelay = True
            If Not sck.Connected Then
                sck.BeginConnect(remEP, AddressOf ConnectCallback, sck)
            End If
        Catch se As SocketException
            RaiseEvent SocketError(se)
        End Try

    End Sub

    Private Sub ConnectCallback(ByVal ar As IAsyncResult)
        If ar.IsCompleted Then
            Try
                ' EndConnect throws if the connect failed, so _isConnected, the Connected event
                ' and the read loop happen only on success.
                CType(ar.AsyncState, Socket).EndConnect(ar)
                _isConnected = True
                RaiseEvent Connected()
                Receive()
            Catch se As SocketException
                RaiseEvent SocketError(se)
            End Try
        End If
    End Sub

    Sub Disconnect()
        Try
            CloseConnection(sck)
        Catch se As SocketException
            RaiseEvent SocketError(se)
        End Try
    End Sub

    ''' <summary>
    ''' Ends one connection and reports its remote end, remEP where it is given. Socket.Disconnect is
    ''' not used: under Mono it leaves the connection open and forgets the remote end.
    ''' </summary>
    Private Sub CloseConnection(ByVal wrkSck As Socket, Optional ByVal remEP As IPEndPoint = Nothing)
        Try
            ' The endpoint is read before Close, because a closed socket can no longer report it.
            If remEP Is Nothing Then remEP = wrkSck.RemoteEndPoint
            wrkSck.Close()
            _isConnected = False
            RaiseEvent Disconnected(remEP)
        Catch se As SocketException
            _isConnected = False
            RaiseEvent SocketError(se)
        End Try
    End Sub

    ''' <summary>
    ''' idx 0 to 31 ends one session, and 32 ends them all and resets the listener. The count is
    ''' decremented before the close, so it already excludes this session when Disconnected is
    ''' raised.
    ''' </summary>
    Sub ServerDisconnect(ByVal idx As Integer)
        Try
            If idx < 32 Then        ' 접속되어 있는 세션만 Disconnect
                Threading.Interlocked.Decrement(_clientCount)
                CloseConnection(wkScks(idx), wkRemEPs(idx))
            ElseIf idx = 32 Then    ' 서버 종료시 ALL Disconnect
                For i As Integer = 0 To 31
                    If wkScks(i) IsNot Nothing AndAlso wkScks(i).Connected Then
                        CloseConnection(wkScks(i), wkRemEPs(i))
                    End If
                Next
                lsSck.Close()   ' 리슨소켓 닫기
                lsSck.Dispose()
                ' Closing lsSck completes its pending accept. Because the field now holds an
                ' unbound socket, AcceptCallback sees IsBound false and does not re-arm.
                lsSck = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
                _clientCount = 0
                RaiseEvent ServerClosed()
            End If
        Catch se As SocketException
            RaiseEvent SocketError(se)
        End Try
    End Sub

    Sub ServerClose()

    End Sub
    ''' <summary>
    ''' Per-connection receive state: the socket, an 81920-byte buffer and the server slot index,
    ''' which stays 0 on the client path.
    ''' </summary>
    Private Class StateObject
        Friend wrkSck As Socket
        Friend Const bufSize As Integer = &H14000
        Friend buf(bufSize - 1) As Byte
        Friend idx As Integer
    End Class
    Private Sub Receive()
        Try
            Dim stObj As New StateObject
            stObj.wrkSck = sck
            ' One StateObject serves every read on this connection, because ReceiveCallback passes
            ' the same object back to each BeginReceive.
            sck.BeginReceive(stObj.buf, 0, StateObject.bufSize, SocketFlags.None, AddressOf ReceiveCallback, stObj)

        Catch se As SocketException
            RaiseEvent SocketError(se)
        End Try
    End Sub

    Private Sub ReceiveCallback(ByVal ar As IAsyncResult)
        If ar.IsCompleted Then
            Dim stObj As StateObject = ar.AsyncState
            Dim wrkSck As Socket = stObj.wrkSck
            Dim nBytes As Integer = 0

            Try
                ' Zero bytes means the peer shut down its side, so the connection is closed
                ' instead of read again.
                nBytes = wrkSck.EndReceive(ar)
                If nBytes > 0 Then
                    RaiseEvent DataArrival(nBytes, stObj.buf)
                    wrkSck.BeginReceive(stObj.buf, 0, StateObject.bufSize, SocketFlags.None, AddressOf ReceiveCallback, stObj)
                Else
                    If _isServer Then
                        ServerDisconnect(stObj.idx)
                    Else
                        CloseConnection(wrkSck)
                    End If
                End If
            Catch se As SocketException
                ' A reset by the peer is treated as an ordinary close. Any other error is only
                ' reported and the socket stays open, but no new BeginReceive is issued, so the
                ' read loop stops in both cases.
                Select Case se.ErrorCode
                    Case Sockets.SocketError.ConnectionReset
                        '상대방이 연결을 끊으면 발생
                        If _isServer Then
                            ServerDisconnect(stObj.idx)
                        Else
                            Disconnect()
                        End If
                    Case Else
                        RaiseEvent SocketError(se)
                End Select
            Catch ex As ObjectDisposedException
                ' CloseConnection closed this socket; its pending receive ends here.
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The socket is passed as state so SendCallback can call EndSend on it. The caller must keep
    ''' dat unchanged until Sent is raised.
    ''' </summary>
    Public Sub Send(ByVal dat As Byte(), ByVal iOffset As Integer, ByVal len As Integer)
        Try
            sck.BeginSend(dat, iOffset, len, SocketFlags.None, AddressOf SendCallback, sck)
        Catch se As SocketException
            RaiseEvent SocketError(se)
        End Try
    End Sub

    ''' <summary>
    ''' Slot table of accepted sockets, indexed by the number ClientAccepted reports. A slot is
    ''' reused once its socket is no longer connected.
    ''' </summary>
    Dim Shared wkScks(31) As Socket
    ''' <summary>
    ''' The remote end of each slot as it was accepted: a connection that the client reset no longer
    ''' reports it.
    ''' </summary>
    Dim Shared wkRemEPs(31) As IPEndPoint

    ''' <summary>
    ''' i must be a slot index from ClientAccepted, between 0 and 31.
    ''' </summary>
    Public Sub ServerSend(ByVal i As Integer, ByVal dat As Byte(), ByVal iOffset As Integer, ByVal len As Integer)
        Try
            wkScks(i).BeginSend(dat, iOffset, len, SocketFlags.None, AddressOf SendCallback, wkScks(i))
        Catch se As SocketException
            RaiseEvent SocketError(se)
        End Try
    End Sub

    Private Sub SendCallback(ByVal ar As IAsyncResult)
        If ar.IsCompleted Then
            Dim txSck As Socket = ar.AsyncState
            Try
                RaiseEvent Sent(txSck.EndSend(ar))
            Catch se As SocketException
                RaiseEvent SocketError(se)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Listen replaces this socket on every call, and ServerDisconnect(32) replaces it after
    ''' closing.
    ''' </summary>
    Dim lsSck As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)

    Public Sub Listen(ByVal ipAddr As String, ByVal pNum As Integer)
        Try
            lsSck = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
            Dim lep = New IPEndPoint(IPAddress.Parse(ipAddr), pNum)
            ' ReuseAddress lets the port be bound again soon after an earlier listener on it was
            ' closed. The backlog of 32 limits only queued, not-yet-accepted connections.
            lsSck.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
            lsSck.Bind(lep)
            lsSck.Listen(32)
            RaiseEvent Listened()
            lsSck.BeginAccept(AddressOf AcceptCallback, lsSck)
        Catch se As SocketException
            RaiseEvent SocketError(se)
        End Try
    End Sub
    Private Sub AcceptCallback(ByVal ar As IAsyncResult)
        ' The field is checked rather than the state socket, so an accept that completes after
        ' ServerDisconnect(32) does nothing.
        If lsSck.IsBound Then
            Try
                ' This local shadows the field and holds the socket that started this accept.
                Dim lsSck As Socket = ar.AsyncState()
                Dim i As New Integer
                ' A slot is free if it is Nothing or no longer connected. If the loop finds none,
                ' i ends at 32, and the connection is ended before the next accept.
                For i = 0 To 31
                    If wkScks(i) Is Nothing Then Exit For
                    If Not wkScks(i).Connected Then Exit For
                Next
                If i = 31 AndAlso wkScks(i) IsNot Nothing AndAlso wkScks(i).Connected Then i = 32
                ' For example, if slots 0 and 1 are connected and slot 2 is Nothing, the loop
                ' exits with i = 2 and the client goes to slot 2.
                If i <= 31 Then
                    wkScks(i) = lsSck.EndAccept(ar)
                    Dim remEP As IPEndPoint = wkScks(i).RemoteEndPoint
                    ' The endpoint is stored now, because a connection the client later resets no
                    ' longer reports it.
                    wkRemEPs(i) = remEP
                    Threading.Interlocked.Increment(_clientCount)
                    RaiseEvent ClientAccepted(remEP.Address.ToString, remEP.Port, i)

                    Try
                        Dim stObj As New StateObject
                        stObj.wrkSck = wkScks(i)
                        stObj.idx = i

                        ' The receive is started after ClientAccepted, so a handler can record the
                        ' slot before any DataArrival for it.
                        wkScks(i).BeginReceive(stObj.buf, 0, StateObject.bufSize, SocketFlags.None, AddressOf ReceiveCallback, stObj)
                    Catch ex As Exception
                        ServerDisconnect(i)
                        RaiseEvent SocketError(ex)
                    End Try

                    ' The next accept is issued only after this slot is filled, so two accepts
                    ' never race for the same slot.
                    lsSck.BeginAccept(AddressOf AcceptCallback, lsSck)
                Else
                    ' With all 32 slots busy, the connection is accepted and closed at once, and
                    ' listening continues.
                    lsSck.EndAccept(ar).Close()
                    lsSck.BeginAccept(AddressOf AcceptCallback, lsSck)
                End If

            Catch se As SocketException
                ' accept hands on a network error of the client's own, such as a connection that it
                ' aborted; the listen socket goes on with the next client.
                CType(ar.AsyncState, Socket).BeginAccept(AddressOf AcceptCallback, ar.AsyncState)
            Catch
                ' The listen socket that started this accept was closed, or the window is gone.
            End Try
        End If
    End Sub
End Class
