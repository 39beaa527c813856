''' <summary>
''' Lets the user pick a remote server from a combo box that is filled from the controller's remote
''' connection list but stays editable. OK accepts only text that util.isValidAddress approves,
''' turns it into serverEndPoint and closes; otherwise it warns and keeps the form open. Cancel sets
''' serverEndPoint to Nothing before closing.
''' </summary>
Public Class frmSelectServer

    Private server As RemoteDisplayConnection = controller.remoteConnection

    ''' <summary>
    ''' Read by the caller after the form closes; Nothing means no address was accepted.
    ''' </summary>
    Public serverEndPoint As Net.IPEndPoint

#Region "initialization"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


#End Region


#Region "events"
    Private Sub frmSelectServer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        populateComboBox()

    End Sub

    Private Sub populateComboBox()
        Dim serverList As String() = server.getServerList
        cbServer.Items.AddRange(serverList)

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not util.isValidAddress(cbServer.Text) Then
            MessageBox.Show("Enter the hostname/IP Address and port number, seperated by a space." + vbCrLf + "Example: '127.0.0.1 55000'", "Invalid Address Format", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            cbServer.Focus()
        Else

            serverEndPoint = util.getEndpointFromString(cbServer.Text)
            Me.Close()

        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        serverEndPoint = Nothing
        Me.Close()

    End Sub

#End Region

End Class
