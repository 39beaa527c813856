Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports antelope

''' <summary>
''' The shared UDP socket serves two kinds of peers. Viewers connect under a key and are kept in
''' connections. Other displays announce themselves with DISCOVER and are kept in servers.
''' </summary>
Public Class RemoteDisplayConnection
    Private ctrl As New controller
    ''' <summary>
    ''' Holds RemoteDisplayClients entries; it is locked through Monitor on every add, lookup,
    ''' removal and broadcast.
    ''' </summary>
    Private connections As New ArrayList
    Private servers As New ArrayList
    Private udpSock As Socket
    ''' <summary>
    ''' VB bounds make this 2001 bytes. A single buffer is reused for every receive, so each
    ''' datagram is parsed before the next receive is started.
    ''' </summary>
    Private buffer(2000) As Byte
    Private WithEvents display As speechDisplay = controller.display
    Private lastText As String
    Private gconfig As New clGlobalOption
    Private tmr As Threading.Timer
    Public Event ConnectionCountChange(ByVal cnt As Integer)

    Sub New()
        openSocket()
        Dim cb As New TimerCallback(AddressOf TimerFire)
        ' The due time is 0, so a broadcast DISCOVER goes out at once and then every 60 seconds.
        tmr = New Threading.Timer(cb, Nothing, 0, 60000)
        ' Asks other displays on the network to answer with DISCOVER, which fills servers through
        ' discover.
        sendWhosThere()
    End Sub


    ''' <summary>
    ''' When the new text begins with the previous text, only the appended tail is sent. Example:
    ''' "Hello" then "Hello world" gives left=5 and one TEXT message with args {"5","10","11","
    ''' world"}. Otherwise the whole text is resent. Empty text is turned into a single space so a
    ''' message still goes out.
    ''' </summary>
    Private Sub display_TextChanged(ByVal txt As String) Handles display.TextChanged
        If lastText Is Nothing Then lastText = ""
        If txt = "" Then txt = " "
        Dim left As Integer
        Dim i As Integer
        If txt.IndexOf(lastText) = 0 And lastText <> "" Then
            left = lastText.Length
        Else : left = 0
        End If
        lastText = txt
        ' Splits the text into chunks of at most 500 characters. For example, 1200 characters from
        ' 0 become ranges 0-499, 500-999 and 1000-1199, and each chunk carries the total length.
        For i = left To txt.Length - 1 Step 500
            Dim len As Integer
            If i + 500 > txt.Length Then
                len = txt.Length - i
            Else
                len = 500
            End If
            Dim e As Integer = i + len - 1
            Dim arr() As String = {i.ToString, e.ToString, txt.Length.ToString, txt.Substring(i, len)}
            Dim msg As New RemoteDisplayMessage
            msg.command = "TEXT"
            msg.args = arr
            broadcastMessage(msg)
        Next
    End Sub

    Private Sub display_SelectionPointChanged(ByVal s As Integer, ByVal l As Integer) Handles display.SelectionPointChanged
        ' The end index is inclusive. An empty selection (l=0) is sent as end = s-1.
        Dim e As Integer = s + l - 1
        Dim arr() As String = {s.ToString, e.ToString}
        Dim msg As New RemoteDisplayMessage
        msg.command = "SELECTION"
        msg.args = arr
        broadcastMessage(msg)
    End Sub

    Private Delegate Sub dNull()
    Private Sub TimerFire(ByVal state As Object)
        Dim d As New dNull(AddressOf sendDiscover)
        ' Runs sendDiscover through controller.masterInvoke.Invoke rather than directly on the
        ' timer's thread, matching how received commands are dispatched.
        controller.masterInvoke.Invoke(d)
    End Sub

    Private Sub openSocket()
        udpSock = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
        Try
            Try
                ' Prefers the configured port. If binding to it throws, the socket falls back to
                ' any free port (0).
                udpSock.Bind(New IPEndPoint(IPAddress.Any, gconfig.NetPort))
            Catch ex As Exception
                udpSock.Bind(New IPEndPoint(IPAddress.Any, 0))
            End Try
        Catch
            MessageBox.Show("Could not start remote display server" & vbCrLf & "Remote display users will be unable to connect.", _
                        "UDP Port " & gconfig.NetPort.ToString & " in use", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' If both binds fail, broadcasting is never enabled and no receive is started, so this
            ' instance never hears any commands.
            Exit Sub
        End Try
        ' Needed for the sends to IPAddress.Broadcast in sendDiscover and sendWhosThere.
        udpSock.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.Broadcast, 1)
        listenSocket()
    End Sub

    Private Sub listenSocket()
        Dim ep As EndPoint = New IPEndPoint(IPAddress.Any, 0)
        ' Keeps exactly one receive pending. onReceive starts the next one.
        udpSock.BeginReceiveFrom(buffer, 0, buffer.Length, SocketFlags.None, ep, AddressOf onReceive, buffer)
    End Sub

    Private Sub onReceive(ByVal ar As IAsyncResult)
        Try
            Dim ep As EndPoint = New IPEndPoint(0, 0)
            ' ep is passed by reference and comes back as the sender's address, which replies are
            ' sent to.
            Me.udpSock.EndReceiveFrom(ar, ep)
            parseServerMessage(buffer, ep)
        Catch ex As Exception
        End Try
        ' The next receive is started even when the previous one threw, so listening continues
        ' after bad datagrams.
        listenSocket()
        Dim d As dNull
        d = New dNull(AddressOf expireClients)
        ' Each incoming datagram also triggers a sweep for stale clients and servers. There is no
        ' separate timer for expiry.
        controller.masterInvoke.Invoke(d)
        d = New dNull(AddressOf expireServers)
        controller.masterInvoke.Invoke(d)
    End Sub

    Private Sub parseServerMessage(ByVal b() As Byte, ByVal ep As IPEndPoint)
        ' Handlers are invoked through controller.masterInvoke with argument arrays that match the
        ' dEp and dEpStr signatures.
        Dim msg As RemoteDisplayMessage = util.deserializeMessage(b)
        If msg.command = "NOOP" Then
            Exit Sub
        ElseIf msg.command = "CONNECT" Then
            Dim d As New dEpStr(AddressOf connect)
            Dim al() As Object = {ep, msg.key}
            controller.masterInvoke.Invoke(d, al)
        ElseIf msg.command = "DISCONNECT" Then
            Dim d As New dEpStr(AddressOf disconnect)
            Dim al() As Object = {ep, msg.key}
            controller.masterInvoke.Invoke(d, al)
        ElseIf msg.command = "PING" Then
            Dim d As New dEpStr(AddressOf ping)
            Dim al() As Object = {ep, msg.key}
            controller.masterInvoke.Invoke(d, al)
        ElseIf msg.command = "DISCOVER" Then
            Dim d As New dEp(AddressOf discover)
            Dim al() As Object = {ep}
            controller.masterInvoke.Invoke(d, al)
        ElseIf msg.command = "WHOSTHERE" Then
            Dim d As New dEp(AddressOf whosthere)
            Dim al() As Object = {ep}
            controller.masterInvoke.Invoke(d, al)
        Else
            Dim d As New dEpStr(AddressOf disconnect)
            Dim al() As Object = {ep, msg.key}
            controller.masterInvoke.Invoke(d, al)
        End If
    End Sub

    Private Sub ping(ByVal ep As IPEndPoint, ByVal key As String)
        ' findClient also refreshes the client's lastMessage, so a PING keeps a registered viewer
        ' from expiring. An unknown viewer is told DISCONNECTED instead of PONG.
        If findClient(ep, key) Is Nothing Then
            sendDisconnected(ep, key)
        Else : sendPong(ep, key)
        End If
    End Sub

    Private Sub discover(ByVal ep As IPEndPoint)
        ' findServer refreshes lastMessage for a known server, so repeated DISCOVER messages keep
        ' it alive. Only unknown endpoints are added.
        If findServer(ep) Is Nothing Then
            addServer(ep)
        End If
    End Sub

    Private Sub whosthere(ByVal ep As IPEndPoint)
        ' Answers a WHOSTHERE directly to the asker rather than broadcasting.
        sendDiscover(ep)
    End Sub

    Private Sub connect(ByVal ep As IPEndPoint, ByVal key As String)
        ' A viewer that is already registered with the same endpoint and key is confirmed again
        ' without asking.
        If findClient(ep, key) IsNot Nothing Then
            sendConnectGood(ep, key)
        Else
            Dim dr As DialogResult
            Dim sb As New System.Text.StringBuilder("")
            sb.Append("A user at IP address ")
            sb.Append(ep.Address.ToString)
            sb.Append(" wishes to view your text.")
            sb.Append(ControlChars.Cr)
            sb.Append(ControlChars.Lf)
            sb.Append("Do you want to allow this connection?")
            ' The prompt is modal, and Button2 makes No the default answer.
            dr = MessageBox.Show(sb.ToString, "Allow remote display connection?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If dr = Windows.Forms.DialogResult.Yes Then
                addClient(ep, key)
                sendConnectGood(ep, key)
            Else : sendDisconnected(ep, key)
            End If
        End If
    End Sub

    Private Sub disconnect(ByVal ep As IPEndPoint, ByVal key As String)
        removeClient(ep, key)
        ' DISCONNECTED is sent even when the endpoint/key pair was not registered.
        sendDisconnected(ep, key)
    End Sub

    Private Sub sendMessage(ByVal ep As IPEndPoint, ByVal message As RemoteDisplayMessage)
        Dim b() As Byte = util.serializeMessage(message)
        Try
            ' Send failures are dropped, so a dead viewer is only cleared by expiry.
            udpSock.SendTo(b, ep)
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub broadcastMessage(ByVal message As RemoteDisplayMessage)
        Threading.Monitor.Enter(connections)
        For Each obj As Object In connections
            Dim c As RemoteDisplayClients = obj
            ' One message object is reused, and its key is overwritten before each send so every
            ' viewer receives its own key. The lock keeps the list stable during the loop.
            message.key = c.key
            sendMessage(c.client, message)
        Next
        Threading.Monitor.Exit(connections)
    End Sub

    Private Sub sendConnectGood(ByVal ep As IPEndPoint, ByVal key As String)
        Dim msg As New RemoteDisplayMessage
        msg.command = "CONNECTED"
        msg.key = key
        sendMessage(ep, msg)
    End Sub

    Private Sub sendDisconnected(ByVal ep As IPEndPoint, ByVal key As String)
        Dim msg As New RemoteDisplayMessage
        msg.command = "DISCONNECTED"
        msg.key = key
        sendMessage(ep, msg)
    End Sub

    Private Sub sendPong(ByVal ep As IPEndPoint, ByVal key As String)
        Dim msg As New RemoteDisplayMessage
        msg.command = "PONG"
        msg.key = key
        sendMessage(ep, msg)
    End Sub

    Private Sub sendDiscover()
        sendDiscover(Nothing)
    End Sub

    Private Sub sendDiscover(ByVal ep As IPEndPoint)
        Dim msg As New RemoteDisplayMessage
        msg.command = "DISCOVER"
        If ep Is Nothing Then
            ' With no target, DISCOVER is broadcast on the configured port.
            ep = New IPEndPoint(IPAddress.Broadcast, gconfig.NetPort)
        End If
        sendMessage(ep, msg)
    End Sub

    Private Sub sendWhosThere()
        Dim msg As New RemoteDisplayMessage
        msg.command = "WHOSTHERE"
        Dim ep As New IPEndPoint(IPAddress.Broadcast, gconfig.NetPort)
        sendMessage(ep, msg)
    End Sub

    Private Sub expireServers()
        Threading.Monitor.Enter(servers)
        ' Iterates backwards so that removing an entry does not shift entries not yet visited.
        ' Servers not heard from for 5 minutes are dropped. removeServer locks servers again on
        ' the same thread, which Monitor allows.
        For i As Integer = servers.Count - 1 To 0 Step -1
            Dim s As RemoteDisplayServers = servers(i)
            If s.lastMessage.AddMinutes(5) < DateTime.UtcNow Then
                removeServer(s.server)
            End If
        Next
        Threading.Monitor.Exit(servers)
    End Sub

    Private Sub addServer(ByVal ep As IPEndPoint)
        Dim r As New RemoteDisplayServers
        r.server = ep
        r.lastMessage = DateTime.UtcNow
        Threading.Monitor.Enter(servers)
        servers.Add(r)
        Threading.Monitor.Exit(servers)
    End Sub

    Private Function findServer(ByVal ep As IPEndPoint) As RemoteDisplayServers
        Threading.Monitor.Enter(servers)
        For i As Integer = 0 To servers.Count - 1
            Dim s As RemoteDisplayServers = servers(i)
            ' IPEndPoint.Equals matches on both address and port. A successful lookup also counts
            ' as activity and refreshes lastMessage.
            If s.server.Equals(ep) Then
                s.lastMessage = DateTime.UtcNow
                Threading.Monitor.Exit(servers)
                Return s
            End If
        Next
        Threading.Monitor.Exit(servers)
        Return Nothing
    End Function

    Private Sub removeServer(ByVal ep As IPEndPoint)
        Dim s As RemoteDisplayServers = findServer(ep)
        If s Is Nothing Then Exit Sub
        Threading.Monitor.Enter(servers)
        servers.Remove(s)
        Threading.Monitor.Exit(servers)
    End Sub

    ''' <summary>
    ''' Returns entries in the form "address port".
    ''' </summary>
    Public Function getServerList() As String()
        Dim al As New ArrayList
        For Each obj As Object In servers
            Dim s As RemoteDisplayServers = obj
            al.Add(s.server.Address.ToString & " " & s.server.Port.ToString)
        Next
        Return al.ToArray(GetType(String))
    End Function

    Private Sub expireClients()
        Threading.Monitor.Enter(connections)
        For i As Integer = connections.Count - 1 To 0 Step -1
            Dim c As RemoteDisplayClients = connections(i)
            ' Viewers expire after 2 minutes without a PING, CONNECT or other matching lookup.
            If c.lastMessage.AddMinutes(2) < DateTime.UtcNow Then
                removeClient(c.client, c.key)
            End If
        Next
        Threading.Monitor.Exit(connections)
    End Sub

    ''' <summary>
    ''' No duplicate check is made here; connect checks with findClient before calling it.
    ''' </summary>
    Private Sub addClient(ByVal ep As IPEndPoint, ByVal key As String)
        Dim r As New RemoteDisplayClients
        r.client = ep
        r.key = key
        r.lastMessage = DateTime.UtcNow
        Threading.Monitor.Enter(connections)
        connections.Add(r)
        ' The new count is raised while the lock is still held.
        RaiseEvent ConnectionCountChange(connections.Count)
        Threading.Monitor.Exit(connections)
    End Sub

    Private Function findClient(ByVal ep As IPEndPoint, ByVal key As String) As RemoteDisplayClients
        Threading.Monitor.Enter(connections)
        For i As Integer = 0 To connections.Count - 1
            Dim r As RemoteDisplayClients = connections(i)
            ' A viewer is identified by endpoint and key together, so one endpoint can hold
            ' several connections under different keys.
            If r.client.Equals(ep) And r.key = key Then
                r.lastMessage = DateTime.UtcNow
                Threading.Monitor.Exit(connections)
                Return r
            End If
        Next
        Threading.Monitor.Exit(connections)
        Return Nothing
    End Function

    Private Sub removeClient(ByVal ep As IPEndPoint, ByVal key As String)
        Dim r As RemoteDisplayClients = findClient(ep, key)
        If r Is Nothing Then Exit Sub
        Threading.Monitor.Enter(connections)
        connections.Remove(r)
        RaiseEvent ConnectionCountChange(connections.Count)
        Threading.Monitor.Exit(connections)
    End Sub

    Private Delegate Sub dEp(ByVal ep As IPEndPoint)
    Private Delegate Sub dEpStr(ByVal ep As IPEndPoint, ByVal s As String)

End Class

''' <summary>
''' One accepted viewer. lastMessage is in UTC and is compared by expireClients.
''' </summary>
Public Class RemoteDisplayClients
    Public client As System.Net.IPEndPoint
    Public key As String
    Public lastMessage As DateTime

    Sub New()

    End Sub
End Class

''' <summary>
''' One display seen through DISCOVER. lastMessage is in UTC and is compared by expireServers.
''' </summary>
Public Class RemoteDisplayServers
    Public server As System.Net.IPEndPoint
    Public lastMessage As DateTime

    Sub New()

    End Sub
End Class


''' <summary>
''' The unit passed to util.serializeMessage and util.deserializeMessage. For TEXT, args holds
''' start, inclusive end, total length and chunk text; for SELECTION, it holds start and inclusive
''' end.
''' </summary>
<Serializable()> Public Class RemoteDisplayMessage
    Public command As String
    Public key As String
    Public args() As String

    Sub New()
    End Sub
End Class
