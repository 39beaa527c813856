Imports System
Imports System.Net.Sockets
Imports System.Net
Imports System.Threading

Imports System.Security.Cryptography

''' <summary>
''' UDP client for one display server. Every message carries a random key made per instance, and
''' replies with a different key are dropped. Pings go out every 45 seconds, and two minutes of
''' silence counts as a timeout.
''' </summary>
Public Class RemoteDisplay

    Private Delegate Sub dNull() ' Null delegate
    Private Delegate Sub dEpStr(ByVal ep As IPEndPoint, ByVal s As String) ' Endpoint String delegate
    Private Delegate Sub dII(ByVal i1 As Integer, ByVal i2 As Integer) ' Two integer delegate
    Private Delegate Sub dIIIStr(ByVal i1 As Integer, ByVal i2 As Integer, ByVal i3 As Integer, ByVal s As String) ' Three integer string delegate
    Private Delegate Sub dListen() ' Listen delegate

    Dim ctrl As New controller ' Master Controller
    Private udpSock As Socket ' Networking Socket
    ''' <summary>
    ''' Upper bound 2000, so 2001 bytes. The same buffer is reused for every receive, and it is
    ''' parsed before the next receive starts.
    ''' </summary>
    Private buffer As Byte() = New Byte(2000) {} ' Networking Buffer

    Private key As String ' The key used for this remotedisplay connection
    Dim ep As IPEndPoint ' The endpoint remote display is connected to

    ''' <summary>
    ''' Starts one minute back, so a server that never answers is timed out about one minute after
    ''' construction rather than two.
    ''' </summary>
    Private lastTime As Date = Date.UtcNow.AddMinutes(-1) ' The last time we heard from the server
    Private tmr As System.Threading.Timer ' The timer which sends our pings to the server

    ' Constructor - Open our socket, send connect message
    Public Sub New(ByVal iep As IPEndPoint)

        ' Create the key
        Dim byteKey() As Byte
        Dim rVal As New RNGCryptoServiceProvider()
        ' ReDim with bound 100 gives 101 random bytes, which is 136 Base64 characters (34 groups
        ' of 4).
        ReDim byteKey(100)
        rVal.GetBytes(byteKey)
        Me.key = Convert.ToBase64String(byteKey)

        ' Save remote display endpoint
        Me.ep = iep

        ' now start the socket
        openSocket()

        ' Start listening
        Dim dL As New dListen(AddressOf listenSocket)
        controller.masterInvoke.Invoke(dL)

        ' Start our timer
        Dim cb As New TimerCallback(AddressOf TimerFire)
        ' A due time of 0 sends the first ping at once, then every 45 s. Each send first runs the
        ' two-minute timeout check.
        tmr = New System.Threading.Timer(cb, Nothing, 0, 45000) ' Start immediately, fire at 45 seconds

    End Sub

    ' Fires our ping
    Private Sub TimerFire(ByVal state As [Object])

        Dim dP As New dNull(AddressOf sendPing)
        controller.masterInvoke.Invoke(dP)

    End Sub


    ' Sends a connection request
    Public Sub sendConnectRequest()

        Dim m As New RemoteDisplayMessage
        m.command = "CONNECT"
        m.key = Me.key
        sendMessage(m)
        m = Nothing

    End Sub

    ' Sends a connection
    Public Sub sendConnect()

        Dim m As New RemoteDisplayMessage
        m.command = "CONNECT"
        m.key = Me.key
        sendMessage(m)

    End Sub

    ' Sends a disconnect
    Public Sub sendDisconnect()

        Dim m As New RemoteDisplayMessage
        m.command = "DISCONNECT"
        m.key = Me.key
        sendMessage(m)

    End Sub

    ' Sends a ping
    Public Sub sendPing()

        Dim m As New RemoteDisplayMessage
        m.command = "PING"
        m.key = Me.key
        sendMessage(m)

    End Sub

    ' Open our socket
    Private Sub openSocket()

        ' Port 0 lets the system pick a free local port, and replies come back to it. A failure
        ' while binding or sending the connect request shows the warning instead.
        Try
            ' First lets open our socket
            udpSock = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)

            ' Then lets bind to the port
            udpSock.Bind(New IPEndPoint(IPAddress.Any, 0))

            ' Send a connect request
            sendConnectRequest()
        Catch ex As Exception
            ' Alert the user
            MessageBox.Show("Could not start remote display client" + ControlChars.CrLf + "Unable to connect to remote display.", "Connect Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try


    End Sub

    ' Listen to the socket
    Private Sub listenSocket()

        Dim sep As EndPoint = New IPEndPoint(IPAddress.Any, 0)

        ' Errors are ignored, so if BeginReceiveFrom throws, no further messages are received.
        Try
            ' Begin receiving
            udpSock.BeginReceiveFrom(buffer, 0, buffer.Length, SocketFlags.None, sep, New AsyncCallback(AddressOf onReceive), buffer)
        Catch ex As Exception
            ' Nothing to do here.
        End Try

    End Sub

    ' OnReceive of socket
    Private Sub onReceive(ByVal ar As IAsyncResult)

        Try

            ' EndReceiveFrom fills this with the sender. Datagrams from any other address or port
            ' are dropped.
            Dim sep As EndPoint = New IPEndPoint(0, 0)

            ' Get message
            udpSock.EndReceiveFrom(ar, sep)

            ' Check that this message came from the target server
            If CType(sep, IPEndPoint).Equals(ep) Then
                parseClientMessage(buffer)
            End If


        Catch ex As Exception
            ' Handle Exceptions!
        End Try

        ' Begin listening like a good server
        listenSocket()

    End Sub

    ' Parses a net message
    Private Sub parseClientMessage(ByVal b As Byte())

        Dim m As RemoteDisplayMessage = util.deserializeMessage(b)

        ' Check our key
        If m.key <> key Then
            ' A wrong key neither refreshes lastTime nor dispatches anything.
            Exit Sub
        End If

        ' Hey, we actually heard from them!
        lastTime = Date.UtcNow

        ' NOOP only refreshes lastTime, which has already happened above.
        If m.command = "NOOP" Then

        ElseIf m.command = "CONNECTED" Then
            ' Start an update here.
            Dim args() As Object = {}
            Dim dCon As New dNull(AddressOf Me.rcvConnected)
            controller.masterInvoke.Invoke(dCon, args)
        ElseIf m.command = "DISCONNECTED" Then

            Dim args() As Object = {}
            Dim dDis As New dNull(AddressOf Me.rcvDisconnected)
            controller.masterInvoke.Invoke(dDis, args)
        ElseIf m.command = "TEXT" Then

            ' Return our text change
            Dim margs() As Object = {Integer.Parse(m.args(0)), Integer.Parse(m.args(1)), Integer.Parse(m.args(2)), m.args(3)}
            ' args(0) to args(2) become s, e and l, and args(3) the text. A missing or non-numeric
            ' arg throws here, and onReceive swallows it.
            Dim dTxtC As New dIIIStr(AddressOf Me.txtChange)
            controller.masterInvoke.Invoke(dTxtC, margs)

        ElseIf m.command = "SELECTION" Then
            ' args(0) is the selection start, args(1) the end.
            Dim margs() As Object = {Integer.Parse(m.args(0)), Integer.Parse(m.args(1))}
            Dim dSelC As New dII(AddressOf Me.selectionChange)
            controller.masterInvoke.Invoke(dSelC, margs)

        End If


    End Sub


    ' Send message to target endpoint
    Private Sub sendMessage(ByVal message As RemoteDisplayMessage)

        ' pruneServer can time out and send DISCONNECT through this method. The flag stops that
        ' inner send from pruning again and recursing.
        Static pruning As Boolean = False

        ' pruneServer before we send to be sure we won't abort connection immediately upon reconnect
        If Not pruning Then
            pruning = True
            pruneServer()
            pruning = False
        End If

        Dim serBytes() As Byte = util.serializeMessage(message)

        ' Now we have our byte array set, we can send it!
        udpSock.SendTo(serBytes, ep)
    End Sub


    ' For Remote display clients
    Public Event ServerConnected()
    Public Event SelectionChanged(ByVal s As Integer, ByVal e As Integer)
    Public Event ServerTimeout()
    Public Event TextChanged(ByVal txt As String, ByVal s As Integer, ByVal e As Integer, ByVal l As Integer)
    Public Event ServerDisconnect()

    Private Sub txtChange(ByVal s As Integer, ByVal e As Integer, ByVal l As Integer, ByVal txt As String)
        ' The event puts the text first, unlike the message and this method.
        RaiseEvent TextChanged(txt, s, e, l)
    End Sub

    Private Sub selectionChange(ByVal s As Integer, ByVal e As Integer)

        RaiseEvent SelectionChanged(s, e)

    End Sub

    ' Checks how long it has been since we've head from the server
    Public Sub pruneServer()

        ' if it's been too long, abort connection!
        ' If it has been longer than two minutes since we last recieved!
        If lastTime.AddMinutes(2) < Date.UtcNow Then
            ' lastTime is not reset here, so every later send repeats the timeout until a keyed
            ' message arrives.
            doTimeout()
        End If

    End Sub

    ' Does a timeout if the server stopped pinging us!
    Public Sub doTimeout()
        sendDisconnect()
        RaiseEvent ServerTimeout()
    End Sub

    Public Sub rcvDisconnected()
        RaiseEvent ServerDisconnect()
    End Sub

    Public Sub rcvConnected()
        RaiseEvent ServerConnected()
    End Sub

End Class
