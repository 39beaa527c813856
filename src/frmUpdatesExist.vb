''' <summary>
''' Dialog that shows the JTalkURL value from a new clGlobalOption as a link, opens that text when
''' it is clicked, and offers a help topic.
''' </summary>
Public Class frmUpdatesExist

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Dim g As New clGlobalOption
        ' The text is set before MyBase.OnLoad, so Load handlers already see it.
        llURL.Text = g.JTalkURL
        MyBase.OnLoad(e)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub llURL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llURL.LinkClicked
        ' Process.Start opens the label text with the shell's default program for it.
        Process.Start(llURL.Text)
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Help.ShowHelp(Me, "jtalk.chm", HelpNavigator.Topic, "updatesavailable.htm")
    End Sub

End Class
