<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPageOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents gbSpeakOptions As System.Windows.Forms.GroupBox
    Friend WithEvents cbSpeakImmediate As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cbReplaceSelection As System.Windows.Forms.CheckBox
    Friend WithEvents gbTypingFont As System.Windows.Forms.GroupBox
    Friend WithEvents cbWordWrap As System.Windows.Forms.CheckBox
    Friend WithEvents gbSecurity As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPageOptions))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.gbSpeakOptions = New System.Windows.Forms.GroupBox
        Me.cbReplaceSelection = New System.Windows.Forms.CheckBox
        Me.cbSpeakImmediate = New System.Windows.Forms.CheckBox
        Me.gbTypingFont = New System.Windows.Forms.GroupBox
        Me.cbWordWrap = New System.Windows.Forms.CheckBox
        Me.gbSecurity = New System.Windows.Forms.GroupBox
        Me.gbSpeakOptions.SuspendLayout()
        Me.gbTypingFont.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(152, 152)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Cancel"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(64, 152)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "&Save"
        '
        'gbSpeakOptions
        '
        Me.gbSpeakOptions.Controls.Add(Me.cbReplaceSelection)
        Me.gbSpeakOptions.Controls.Add(Me.cbSpeakImmediate)
        Me.gbSpeakOptions.Location = New System.Drawing.Point(8, 8)
        Me.gbSpeakOptions.Name = "gbSpeakOptions"
        Me.gbSpeakOptions.Size = New System.Drawing.Size(272, 80)
        Me.gbSpeakOptions.TabIndex = 0
        Me.gbSpeakOptions.TabStop = False
        Me.gbSpeakOptions.Text = "Speak Button Command Actions"
        '
        'cbReplaceSelection
        '
        Me.cbReplaceSelection.Location = New System.Drawing.Point(16, 48)
        Me.cbReplaceSelection.Name = "cbReplaceSelection"
        Me.cbReplaceSelection.Size = New System.Drawing.Size(168, 24)
        Me.cbReplaceSelection.TabIndex = 1
        Me.cbReplaceSelection.Text = "Insert Text into Typing Area"
        '
        'cbSpeakImmediate
        '
        Me.cbSpeakImmediate.Location = New System.Drawing.Point(16, 24)
        Me.cbSpeakImmediate.Name = "cbSpeakImmediate"
        Me.cbSpeakImmediate.Size = New System.Drawing.Size(168, 24)
        Me.cbSpeakImmediate.TabIndex = 0
        Me.cbSpeakImmediate.Text = "Speak Text on Button Click"
        '
        'gbTypingFont
        '
        Me.gbTypingFont.Controls.Add(Me.cbWordWrap)
        Me.gbTypingFont.Location = New System.Drawing.Point(8, 88)
        Me.gbTypingFont.Name = "gbTypingFont"
        Me.gbTypingFont.Size = New System.Drawing.Size(272, 56)
        Me.gbTypingFont.TabIndex = 1
        Me.gbTypingFont.TabStop = False
        Me.gbTypingFont.Text = "Typing Area"
        '
        'cbWordWrap
        '
        Me.cbWordWrap.Location = New System.Drawing.Point(16, 24)
        Me.cbWordWrap.Name = "cbWordWrap"
        Me.cbWordWrap.Size = New System.Drawing.Size(168, 24)
        Me.cbWordWrap.TabIndex = 0
        Me.cbWordWrap.Text = "Word Wrap"
        '
        'gbSecurity
        '
        Me.gbSecurity.Location = New System.Drawing.Point(8, 152)
        Me.gbSecurity.Name = "gbSecurity"
        Me.gbSecurity.Size = New System.Drawing.Size(272, 56)
        Me.gbSecurity.TabIndex = 2
        Me.gbSecurity.TabStop = False
        Me.gbSecurity.Text = "Typing Area"
        '
        'frmPageOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(288, 184)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbTypingFont)
        Me.Controls.Add(Me.gbSpeakOptions)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPageOptions"
        Me.Text = "JTalk: Display Options"
        Me.gbSpeakOptions.ResumeLayout(False)
        Me.gbTypingFont.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
