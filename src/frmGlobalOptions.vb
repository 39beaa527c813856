''' <summary>
''' Shows, edits and saves global settings (display font and color, network port, text validation,
''' spell checking and update checks) kept in a clGlobalOption object. Load copies the stored values
''' into the controls. The font button changes only the label and pendingFont. OK validates the port
''' and writes every value back before calling saveChanges, in that order. Cancel closes without
''' writing, so the controls' edits are discarded.
''' </summary>
Public Class frmGlobalOptions

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Load reads from this object and only btnOK_Click writes to it.
    ''' </summary>
    Private [global] As New clGlobalOption
    Private pendingFont As System.Drawing.Font

    Private Sub frmGlobalOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.lblFont.Text = [global].Font.Name & " " & [global].Font.Size
        Me.lblFont.ForeColor = [global].Color
        ' pendingFont reaches [global] only when Save is pressed, so Cancel drops it.
        pendingFont = [global].Font
        txtPort.Text = [global].NetPort.ToString
        chkEnforceVocabulary.Checked = [global].ValidateText
        chkAutoSpellCheck.Checked = [global].AutoSpellCheck
        chkCheckForUpdates.Checked = [global].CheckForNewVersion
    End Sub

    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        Dim fd As New FontDialog
        fd.ShowColor = True
        fd.Font = pendingFont
        ' The label's ForeColor holds the pending color, just as pendingFont holds the pending
        ' font, so the dialog reopens with the last unsaved choice.
        fd.Color = Me.lblFont.ForeColor
        If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.lblFont.Text = fd.Font.Name & " " & fd.Font.Size
            Me.lblFont.ForeColor = fd.Color
            pendingFont = fd.Font
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lport As Integer
        ' Integer.Parse throws on empty, non-numeric or out-of-Integer text, and the catch maps
        ' that to 0 so the range check below rejects it. For example, "abc" becomes 0 and is
        ' refused, while "70000" parses but fails the MaxPort (65535) test.
        Try
            lport = Integer.Parse(txtPort.Text)
        Catch ex As Exception
            lport = 0
        End Try
        If lport < 1 Or lport > Net.IPEndPoint.MaxPort Then
            MessageBox.Show("Port number must be between 1 and 65535", "Invalid Port Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Leaving here skips all assignments and saveChanges, and keeps the form open for
            ' correction.
            Exit Sub
        End If
        ' This must run before NetPort is overwritten below, or the old and new ports would always
        ' match.
        If [global].NetPort <> lport Then
            MessageBox.Show("Network port changes will not go into effect until JTalk is restarted", "Port Change Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        [global].Font = pendingFont
        [global].Color = Me.lblFont.ForeColor
        [global].NetPort = lport
        [global].ValidateText = chkEnforceVocabulary.Checked
        [global].AutoSpellCheck = chkAutoSpellCheck.Checked
        [global].CheckForNewVersion = chkCheckForUpdates.Checked
        ' All properties are assigned before this single save call.
        [global].saveChanges()
        Me.Close()
    End Sub

    Private Sub gbEnforceVocabulary_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbEnforceVocabulary.Enter

    End Sub
End Class
