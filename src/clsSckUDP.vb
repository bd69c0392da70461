Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Wraps one UDP socket bound to a local endpoint. The async callbacks raise these events, often on
''' a thread-pool thread rather than the UI thread.
''' </summary>
Public Class clsSckUDP
    Public Event DataArrival(ByVal len As Integer, ByVal dat As Byte())
    Public Event Sent(bytes As Integer)
    Public Event SocketError(err As Exception)
    Public Event SocketBinded()
    Public Event SocketClosed()
    Private sck As Socket

    ''' <summary>
    ''' Holds per-receive state: the socket, its buffer and the sender of the last datagram.
    ''' </summary>
    Private Class StateObject
        Friend wrkSck As Socket
        ''' <summary>
        ''' 65536 bytes holds the largest datagram.
        ''' </summary>
        Friend Const bufSize As Integer = &H10000
        Friend buf(bufSize - 1) As Byte
        Friend remEP As EndPoint = New IPEndPoint(IPAddress.Any, 0)
    End Class

    Public Sub Bind(ByVal ipAddr As IPAddress, ByVal nPort As Integer)
        Try
            sck = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
            sck.Bind(New IPEndPoint(ipAddr, nPort))
            RaiseEvent SocketBinded()
            Dim stObj As New StateObject
            stObj.wrkSck = sck
            Receive(stObj)
        Catch se As SocketException
            RaiseEvent SocketError(se)
        End Try
    End Sub

    Private Sub Receive(stObj As StateObject)
        stObj.wrkSck.BeginReceiveFrom(stObj.buf, 0, StateObject.bufSize, SocketFlags.None, stObj.remEP, AddressOf ReceiveCallback, stObj)
    End Sub

    Private Sub ReceiveCallback(ByVal ar As IAsyncResult)
        Dim stObj As StateObject = ar.AsyncState
        Try
            Dim nBytes As Integer = stObj.wrkSck.EndReceiveFrom(ar, stObj.remEP)
            ' As in clsSckTCP the whole buffer is passed and the next receive reuses it.
            RaiseEvent DataArrival(nBytes, stObj.buf)
            Receive(stObj)
        Catch ex As Exception
            ' A receive still pending when Close disposes the socket ends here without an error.
            If stObj.wrkSck Is sck Then
                RaiseEvent SocketError(ex)
            End If
        End Try
    End Sub

    Public Sub SendTo(ByVal dat As Byte(), ByVal remEP As IPEndPoint)
        Try
            sck.BeginSendTo(dat, 0, dat.Length, SocketFlags.None, remEP, AddressOf SendCallback, sck)
        Catch se As SocketException
            RaiseEvent SocketError(se)
        End Try
    End Sub

    Private Sub SendCallback(ByVal ar As IAsyncResult)
        Try
            RaiseEvent Sent(CType(ar.AsyncState, Socket).EndSendTo(ar))
        Catch se As SocketException
            RaiseEvent SocketError(se)
        End Try
    End Sub

    Public Sub Close()
        Dim wrkSck As Socket = sck
        sck = Nothing
        wrkSck.Close()
        RaiseEvent SocketClosed()
    End Sub
End Class
