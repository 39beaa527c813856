Partial Class frmGlobalOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblFont As System.Windows.Forms.Label
    Friend WithEvents btnFont As System.Windows.Forms.Button
    Friend WithEvents gbAppearance As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents gbNet As System.Windows.Forms.GroupBox
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents gbEnforceVocabulary As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnforceVocabulary As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoSpellCheck As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheckForUpdates As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmGlobalOptions))
        Me.lblFont = New System.Windows.Forms.Label
        Me.btnFont = New System.Windows.Forms.Button
        Me.gbAppearance = New System.Windows.Forms.GroupBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.gbNet = New System.Windows.Forms.GroupBox
        Me.lblPort = New System.Windows.Forms.Label
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.gbEnforceVocabulary = New System.Windows.Forms.GroupBox
        Me.chkAutoSpellCheck = New System.Windows.Forms.CheckBox
        Me.chkEnforceVocabulary = New System.Windows.Forms.CheckBox
        Me.chkCheckForUpdates = New System.Windows.Forms.CheckBox
        Me.gbAppearance.SuspendLayout()
        Me.gbNet.SuspendLayout()
        Me.gbEnforceVocabulary.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFont
        '
        Me.lblFont.Location = New System.Drawing.Point(64, 24)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(200, 24)
        Me.lblFont.TabIndex = 1
        Me.lblFont.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFont
        '
        Me.btnFont.Location = New System.Drawing.Point(8, 24)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(48, 23)
        Me.btnFont.TabIndex = 0
        Me.btnFont.Text = "&Font"
        '
        'gbAppearance
        '
        Me.gbAppearance.Controls.Add(Me.lblFont)
        Me.gbAppearance.Controls.Add(Me.btnFont)
        Me.gbAppearance.Location = New System.Drawing.Point(8, 8)
        Me.gbAppearance.Name = "gbAppearance"
        Me.gbAppearance.Size = New System.Drawing.Size(272, 64)
        Me.gbAppearance.TabIndex = 0
        Me.gbAppearance.TabStop = False
        Me.gbAppearance.Text = "Appearance"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(64, 280)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "&Save"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(144, 280)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Cancel"
        '
        'gbNet
        '
        Me.gbNet.Controls.Add(Me.chkCheckForUpdates)
        Me.gbNet.Controls.Add(Me.lblPort)
        Me.gbNet.Controls.Add(Me.txtPort)
        Me.gbNet.Location = New System.Drawing.Point(8, 80)
        Me.gbNet.Name = "gbNet"
        Me.gbNet.Size = New System.Drawing.Size(272, 96)
        Me.gbNet.TabIndex = 1
        Me.gbNet.TabStop = False
        Me.gbNet.Text = "Network Settings"
        '
        'lblPort
        '
        Me.lblPort.Location = New System.Drawing.Point(8, 24)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(80, 16)
        Me.lblPort.TabIndex = 0
        Me.lblPort.Text = "Network Port:"
        Me.lblPort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(88, 24)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.TabIndex = 1
        Me.txtPort.Text = ""
        '
        'gbEnforceVocabulary
        '
        Me.gbEnforceVocabulary.Controls.Add(Me.chkAutoSpellCheck)
        Me.gbEnforceVocabulary.Controls.Add(Me.chkEnforceVocabulary)
        Me.gbEnforceVocabulary.Location = New System.Drawing.Point(8, 184)
        Me.gbEnforceVocabulary.Name = "gbEnforceVocabulary"
        Me.gbEnforceVocabulary.Size = New System.Drawing.Size(272, 88)
        Me.gbEnforceVocabulary.TabIndex = 4
        Me.gbEnforceVocabulary.TabStop = False
        Me.gbEnforceVocabulary.Text = "Vocabulary"
        '
        'chkAutoSpellCheck
        '
        Me.chkAutoSpellCheck.Location = New System.Drawing.Point(16, 48)
        Me.chkAutoSpellCheck.Name = "chkAutoSpellCheck"
        Me.chkAutoSpellCheck.Size = New System.Drawing.Size(248, 24)
        Me.chkAutoSpellCheck.TabIndex = 1
        Me.chkAutoSpellCheck.Text = "Spell Check Text Before Speaking"
        '
        'chkEnforceVocabulary
        '
        Me.chkEnforceVocabulary.Location = New System.Drawing.Point(16, 24)
        Me.chkEnforceVocabulary.Name = "chkEnforceVocabulary"
        Me.chkEnforceVocabulary.Size = New System.Drawing.Size(248, 24)
        Me.chkEnforceVocabulary.TabIndex = 0
        Me.chkEnforceVocabulary.Text = "Limit Vocabulary to Defined Words"
        '
        'chkCheckForUpdates
        '
        Me.chkCheckForUpdates.Location = New System.Drawing.Point(16, 56)
        Me.chkCheckForUpdates.Name = "chkCheckForUpdates"
        Me.chkCheckForUpdates.Size = New System.Drawing.Size(248, 24)
        Me.chkCheckForUpdates.TabIndex = 2
        Me.chkCheckForUpdates.Text = "Check for New Updates at Startup"
        '
        'frmGlobalOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(288, 312)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbEnforceVocabulary)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.gbAppearance)
        Me.Controls.Add(Me.gbNet)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGlobalOptions"
        Me.ShowInTaskbar = False
        Me.Text = "JTalk: Global Options"
        Me.TopMost = True
        Me.gbAppearance.ResumeLayout(False)
        Me.gbNet.ResumeLayout(False)
        Me.gbEnforceVocabulary.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
