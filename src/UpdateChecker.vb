''' <summary>
''' Compares the text found at UpdateURL with controller.version. Any difference counts as an
''' update, whichever side is newer.
''' </summary>
Public Class UpdateChecker
    Public Event UpdatesExist()
    Public Event NoUpdatesExist()
    Public Event UpdateURLFailed()

    Private Delegate Sub dEventThrower()

    Private updateURL As String
    Private systemVersion As String

    Public Sub New()
        Dim go As New clGlobalOption
        Me.updateURL = go.UpdateURL
        ' The automatic check runs only when enabled. It passes False, so it stays silent when
        ' up to date or unreachable.
        If go.CheckForNewVersion Then
            Me.queueWork(False)
        End If
    End Sub

    Public Sub checkForUpdates()
        Me.queueWork(True)
    End Sub

    Private Sub queueWork(ByVal alertCannotConnect As Boolean)
        ' The download runs on a pool thread, so a slow or unreachable site does not hold up the
        ' calling thread; its answers come back through controller.masterInvoke.
        System.Threading.ThreadPool.QueueUserWorkItem(AddressOf Me.checkUpdate, alertCannotConnect)
    End Sub

    Private Sub checkUpdate(ByVal state As Object)
        Dim alertCannotConnect As Boolean = CType(state, Boolean)
        Try
            Dim wc As New System.Net.WebClient
            Dim b() As Byte = wc.DownloadData(Me.updateURL)
            Dim str As String = util.byte2string(b)
            ' Line breaks are removed so a trailing newline in the published file is not seen
            ' as a difference. Spaces are kept.
            str = str.Replace(ControlChars.Lf, "")
            str = str.Replace(ControlChars.Cr, "")
            'don't want to go directly to the show methods because control will try to free itself before ShowDialog is called.
            If str <> controller.version Then
                controller.masterInvoke.Invoke(New dEventThrower(AddressOf showUpdatesExist))
            Else
                If alertCannotConnect Then
                    controller.masterInvoke.Invoke(New dEventThrower(AddressOf showNoUpdatesExist))
                End If
            End If
        Catch ex As Exception
            If alertCannotConnect Then
                controller.masterInvoke.Invoke(New dEventThrower(AddressOf showUpdateURLFailed))
            End If
            'there must have been something wrong with the network.
        End Try
    End Sub

    Private Shared Sub showUpdatesExist()
        Dim frm As New frmUpdatesExist
        frm.ShowDialog()
    End Sub

    Private Shared Sub showUpdateURLFailed()
        MessageBox.Show("Could not connect to JTalk update site", "Network Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    Private Shared Sub showNoUpdatesExist()
        MessageBox.Show("You are running the latest version of JTalk", "JTalk up to date!", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
