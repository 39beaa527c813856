Public Class frmRemoteDisplay

    Private Delegate Sub dII(ByVal a As Integer, ByVal b As Integer)
    Private Delegate Sub dSIII(ByVal s As String, ByVal a As Integer, ByVal b As Integer, ByVal c As Integer)
    Private WithEvents server As RemoteDisplay
    ''' <summary>
    ''' Bound when the form is created, so global option changes also restyle an open mirror.
    ''' </summary>
    Private WithEvents ctrlCommands As ControllerCommands = controller.ctrlCommands

#Region "initialization"
    Private Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' The only public constructor, so every mirror is tied to one endpoint from creation.
    ''' </summary>
    Public Sub New(ByVal ep As Net.IPEndPoint)
        Me.New()

        ' initialize remote mirror
        server = New RemoteDisplay(ep)

    End Sub
#End Region


#Region "events"

    Private Sub frmRemoteDisplay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        reloadOptions()
    End Sub

    'selection change event
    Private Sub server_SelectionChanged(ByVal s As Integer, ByVal e As Integer) Handles server.SelectionChanged
        Try
            txtServer.SelectionStart = s
            ' e is an inclusive end index: s=3, e=5 selects 3 characters. Any exception is
            ' swallowed and the selection left unchanged.
            txtServer.SelectionLength = e - s + 1
            txtServer.ScrollToCaret()

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    'text change event
    Private Sub server_TextChanged(ByVal txt As String, ByVal s As Integer, ByVal e As Integer, ByVal l As Integer) Handles server.TextChanged

        'show the typing changes
        If txtServer.Text.Length > l Then
            'this also acts as backspace
            txtServer.Text = txtServer.Text.Substring(0, l)
        End If
        ' Pad with spaces so the text is exactly l characters long and positions up to l exist
        ' before splicing.
        If txtServer.Text.Length < l Then
            Dim b As New Text.StringBuilder(txtServer.Text)
            b.Append(" "c, l - txtServer.Text.Length)
            txtServer.Text = b.ToString

        End If
        ' Replace the inclusive span s..e with txt. With "hello", s=1, e=2 and txt "EY", the
        ' result is "hEYlo".
        Dim sb As New Text.StringBuilder("")

        If s > 0 Then
            sb.Append(txtServer.Text.Substring(0, s))
        End If
        sb.Append(txt)

        ' If the span reaches the end, nothing after it is kept.
        If (e + 1) < txtServer.Text.Length Then
            sb.Append(txtServer.Text.Substring(e + 1))
        End If
        txtServer.Text = sb.ToString

    End Sub

    'closing event
    Private Sub frmRemoteDisplay_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not server Is Nothing Then
            server.sendDisconnect()
        End If
        ' Clearing a WithEvents field also detaches its handlers, so no server or option events
        ' arrive after closing.
        server = Nothing
        ctrlCommands = Nothing

    End Sub

    '  refresh from global options
    Private Sub reloadOptions()
        ' A fresh instance is read each time, so current font and color are picked up.
        Dim o As New clGlobalOption
        txtServer.Font = o.Font
        txtServer.ForeColor = o.Color

    End Sub

    Private Sub ctrlCommands_globalOptionsChanged() Handles ctrlCommands.globalOptionsChanged

        reloadOptions()

    End Sub

#End Region


    Private Sub server_ServerDisconnect() Handles server.ServerDisconnect
        MessageBox.Show("The server has disconnected", "Disconnected!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ' Closing still runs the Closing handler, which sends a disconnect.
        Me.Close()
    End Sub

    Private Sub server_ServerTimeout() Handles server.ServerTimeout
        MessageBox.Show("A network communication error has occurred." + vbCrLf + "Disconnecting from server due to timeout.", "Network Timeout", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Me.Close()
    End Sub

   
    Private Sub frmRemoteDisplay_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged

        ' Without a server there is nothing to mirror, so the form closes instead of staying
        ' shown. Hiding while it closes changes visibility too, and needs no second close.
        If server Is Nothing And Me.Visible Then
            Me.Close()
        End If

    End Sub
End Class
