''' <summary>
''' Edits three global options through checkboxes. Load copies SpeakOnClick, SpeechToTypingArea and
''' WordWrap from a clGlobalOption into the boxes, and OK copies the box states back, calls
''' saveChanges and closes. Cancel closes without writing anything, so edits are dropped.
''' </summary>
Public Class frmPageOptions

    Dim [global] As New clGlobalOption

#Region "initialization"
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "events"
    Private Sub frmPageOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'copy the global options to the controls
        cbSpeakImmediate.Checked = [global].SpeakOnClick
        cbReplaceSelection.Checked = [global].SpeechToTypingArea
        cbWordWrap.Checked = [global].WordWrap

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'close without doing anything
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'save changes
        [global].SpeakOnClick = cbSpeakImmediate.Checked
        [global].SpeechToTypingArea = cbReplaceSelection.Checked
        [global].WordWrap = cbWordWrap.Checked

        ' Runs only after all three properties are assigned, so it sees the edited values.
        [global].saveChanges()

        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Help.ShowHelp(Me, "jtalk.chm", HelpNavigator.Topic, "exportconfiguration.htm")
    End Sub

#End Region


End Class
