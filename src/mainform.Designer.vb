Partial Class mainform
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
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents btnSpeak As System.Windows.Forms.Button
    Friend WithEvents cbVoices As System.Windows.Forms.ComboBox
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents lblVoice As System.Windows.Forms.Label
    Friend WithEvents btnBreak As System.Windows.Forms.Button
    Friend WithEvents mnuNewPage As System.Windows.Forms.MenuItem
    Friend WithEvents miMainFormHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpeakSpelling As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpellCheck As System.Windows.Forms.MenuItem
    Friend WithEvents miActionsSeperator As System.Windows.Forms.MenuItem
    Friend WithEvents lblErrorReport As System.Windows.Forms.Label
    Friend WithEvents mnuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents fdChangeFont As System.Windows.Forms.FontDialog
    Friend WithEvents pnlIcons As System.Windows.Forms.Panel
    Friend WithEvents mnuPageLayout As System.Windows.Forms.MenuItem
    Friend WithEvents lblVolume As System.Windows.Forms.Label
    Friend WithEvents mnuNavigation As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGoHome As System.Windows.Forms.MenuItem
    Friend WithEvents btnF1 As System.Windows.Forms.Button
    Friend WithEvents btnF8 As System.Windows.Forms.Button
    Friend WithEvents btnF7 As System.Windows.Forms.Button
    Friend WithEvents btnF6 As System.Windows.Forms.Button
    Friend WithEvents btnF5 As System.Windows.Forms.Button
    Friend WithEvents tbVolume As System.Windows.Forms.TrackBar
    Friend WithEvents miPageOptions As System.Windows.Forms.MenuItem
    Friend WithEvents lblF2 As System.Windows.Forms.Label
    Friend WithEvents lblF3 As System.Windows.Forms.Label
    Friend WithEvents btnF4 As System.Windows.Forms.Button
    Friend WithEvents btnF3 As System.Windows.Forms.Button
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents btnF2 As System.Windows.Forms.Button
    Friend WithEvents mnuBack As System.Windows.Forms.MenuItem
    Friend WithEvents btnF9 As System.Windows.Forms.Button
    Friend WithEvents btnF10 As System.Windows.Forms.Button
    Friend WithEvents lblF4 As System.Windows.Forms.Label
    Friend WithEvents btnF11 As System.Windows.Forms.Button
    Friend WithEvents btnF12 As System.Windows.Forms.Button
    Friend WithEvents lblF1 As System.Windows.Forms.Label
    Friend WithEvents lblF12 As System.Windows.Forms.Label
    Friend WithEvents lblF11 As System.Windows.Forms.Label
    Friend WithEvents lblF10 As System.Windows.Forms.Label
    Friend WithEvents lblF9 As System.Windows.Forms.Label
    Friend WithEvents lblF8 As System.Windows.Forms.Label
    Friend WithEvents lblF7 As System.Windows.Forms.Label
    Friend WithEvents lblF6 As System.Windows.Forms.Label
    Friend WithEvents lblF5 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(mainform))
        Me.txtText = New System.Windows.Forms.TextBox
        Me.btnSpeak = New System.Windows.Forms.Button
        Me.cbVoices = New System.Windows.Forms.ComboBox
        Me.btnStop = New System.Windows.Forms.Button
        Me.lblInstructions = New System.Windows.Forms.Label
        Me.lblVoice = New System.Windows.Forms.Label
        Me.btnBreak = New System.Windows.Forms.Button
        Me.fdChangeFont = New System.Windows.Forms.FontDialog
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.mnuOptions = New System.Windows.Forms.MenuItem
        Me.miPageOptions = New System.Windows.Forms.MenuItem
        Me.mnuNewPage = New System.Windows.Forms.MenuItem
        Me.mnuPageLayout = New System.Windows.Forms.MenuItem
        Me.mnuNavigation = New System.Windows.Forms.MenuItem
        Me.mnuGoHome = New System.Windows.Forms.MenuItem
        Me.mnuBack = New System.Windows.Forms.MenuItem
        Me.miActionsSeperator = New System.Windows.Forms.MenuItem
        Me.mnuSpeakSpelling = New System.Windows.Forms.MenuItem
        Me.mnuSpellCheck = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.miMainFormHelp = New System.Windows.Forms.MenuItem
        Me.pnlIcons = New System.Windows.Forms.Panel
        Me.btnF8 = New System.Windows.Forms.Button
        Me.btnF7 = New System.Windows.Forms.Button
        Me.btnF6 = New System.Windows.Forms.Button
        Me.btnF5 = New System.Windows.Forms.Button
        Me.btnF4 = New System.Windows.Forms.Button
        Me.btnF3 = New System.Windows.Forms.Button
        Me.btnF2 = New System.Windows.Forms.Button
        Me.btnF1 = New System.Windows.Forms.Button
        Me.btnF9 = New System.Windows.Forms.Button
        Me.btnF10 = New System.Windows.Forms.Button
        Me.btnF11 = New System.Windows.Forms.Button
        Me.btnF12 = New System.Windows.Forms.Button
        Me.lblF1 = New System.Windows.Forms.Label
        Me.lblF12 = New System.Windows.Forms.Label
        Me.lblF11 = New System.Windows.Forms.Label
        Me.lblF10 = New System.Windows.Forms.Label
        Me.lblF9 = New System.Windows.Forms.Label
        Me.lblF8 = New System.Windows.Forms.Label
        Me.lblF7 = New System.Windows.Forms.Label
        Me.lblF6 = New System.Windows.Forms.Label
        Me.lblF5 = New System.Windows.Forms.Label
        Me.lblF4 = New System.Windows.Forms.Label
        Me.lblF3 = New System.Windows.Forms.Label
        Me.lblF2 = New System.Windows.Forms.Label
        Me.tbVolume = New System.Windows.Forms.TrackBar
        Me.lblVolume = New System.Windows.Forms.Label
        Me.lblErrorReport = New System.Windows.Forms.Label
        CType(Me.tbVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtText
        '
        Me.txtText.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
        Me.txtText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtText.Location = New System.Drawing.Point(8, 112)
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(708, 80)
        Me.txtText.TabIndex = 16
        Me.txtText.Text = ""
        '
        'btnSpeak
        '
        Me.btnSpeak.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSpeak.Location = New System.Drawing.Point(104, 56)
        Me.btnSpeak.Name = "btnSpeak"
        Me.btnSpeak.Size = New System.Drawing.Size(80, 40)
        Me.btnSpeak.TabIndex = 4
        Me.btnSpeak.Text = "&Speak"
        '
        'cbVoices
        '
        Me.cbVoices.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
        Me.cbVoices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbVoices.Location = New System.Drawing.Point(416, 8)
        Me.cbVoices.Name = "cbVoices"
        Me.cbVoices.Size = New System.Drawing.Size(304, 21)
        Me.cbVoices.TabIndex = 3
        '
        'btnStop
        '
        Me.btnStop.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnStop.Location = New System.Drawing.Point(184, 56)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(80, 40)
        Me.btnStop.TabIndex = 5
        Me.btnStop.Text = "S&top Talking"
        '
        'lblInstructions
        '
        Me.lblInstructions.Location = New System.Drawing.Point(8, 88)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(80, 24)
        Me.lblInstructions.TabIndex = 11
        Me.lblInstructions.Text = "Text to speak:"
        '
        'lblVoice
        '
        Me.lblVoice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVoice.Location = New System.Drawing.Point(368, 8)
        Me.lblVoice.Name = "lblVoice"
        Me.lblVoice.Size = New System.Drawing.Size(48, 24)
        Me.lblVoice.TabIndex = 2
        Me.lblVoice.Text = "Voice:"
        Me.lblVoice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnBreak
        '
        Me.btnBreak.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBreak.Location = New System.Drawing.Point(264, 56)
        Me.btnBreak.Name = "btnBreak"
        Me.btnBreak.Size = New System.Drawing.Size(80, 40)
        Me.btnBreak.TabIndex = 6
        Me.btnBreak.Text = "&Break Text"
        '
        'fdChangeFont
        '
        Me.fdChangeFont.AllowScriptChange = False
        Me.fdChangeFont.ShowColor = True
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOptions, Me.mnuNavigation, Me.mnuHelp})
        '
        'mnuOptions
        '
        Me.mnuOptions.Index = 0
        Me.mnuOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miPageOptions, Me.mnuNewPage, Me.mnuPageLayout})
        Me.mnuOptions.MergeOrder = 20
        Me.mnuOptions.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.mnuOptions.Text = "&Options"
        '
        'miPageOptions
        '
        Me.miPageOptions.Index = 0
        Me.miPageOptions.MergeOrder = 30
        Me.miPageOptions.Text = "&Input Window Options"
        '
        'mnuNewPage
        '
        Me.mnuNewPage.Index = 1
        Me.mnuNewPage.MergeOrder = 35
        Me.mnuNewPage.Text = "&New Page"
        '
        'mnuPageLayout
        '
        Me.mnuPageLayout.Index = 2
        Me.mnuPageLayout.MergeOrder = 40
        Me.mnuPageLayout.Text = "Page &Configuration"
        '
        'mnuNavigation
        '
        Me.mnuNavigation.Index = 1
        Me.mnuNavigation.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuGoHome, Me.mnuBack, Me.miActionsSeperator, Me.mnuSpeakSpelling, Me.mnuSpellCheck})
        Me.mnuNavigation.MergeOrder = 30
        Me.mnuNavigation.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.mnuNavigation.Text = "&Actions"
        '
        'mnuGoHome
        '
        Me.mnuGoHome.Index = 0
        Me.mnuGoHome.Text = "Go &Home"
        '
        'mnuBack
        '
        Me.mnuBack.Index = 1
        Me.mnuBack.Text = "&Back"
        '
        'miActionsSeperator
        '
        Me.miActionsSeperator.Index = 2
        Me.miActionsSeperator.Text = "-"
        '
        'mnuSpeakSpelling
        '
        Me.mnuSpeakSpelling.Index = 3
        Me.mnuSpeakSpelling.Text = "Speak Spe&lling"
        '
        'mnuSpellCheck
        '
        Me.mnuSpellCheck.Index = 4
        Me.mnuSpellCheck.Text = "&Spell Check"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 2
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miMainFormHelp})
        Me.mnuHelp.MergeOrder = 5000
        Me.mnuHelp.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.mnuHelp.Text = "&Help"
        '
        'miMainFormHelp
        '
        Me.miMainFormHelp.Index = 0
        Me.miMainFormHelp.MergeOrder = 200
        Me.miMainFormHelp.Text = "&Main Window Help"
        '
        'pnlIcons
        '
        Me.pnlIcons.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
        Me.pnlIcons.AutoScroll = True
        Me.pnlIcons.Location = New System.Drawing.Point(8, 264)
        Me.pnlIcons.Name = "pnlIcons"
        Me.pnlIcons.Size = New System.Drawing.Size(712, 264)
        Me.pnlIcons.TabIndex = 33
        '
        'btnF8
        '
        Me.btnF8.Location = New System.Drawing.Point(272, 200)
        Me.btnF8.Name = "btnF8"
        Me.btnF8.Size = New System.Drawing.Size(88, 40)
        Me.btnF8.TabIndex = 20
        Me.btnF8.Text = "&Speak"
        '
        'btnF7
        '
        Me.btnF7.Location = New System.Drawing.Point(184, 200)
        Me.btnF7.Name = "btnF7"
        Me.btnF7.Size = New System.Drawing.Size(88, 40)
        Me.btnF7.TabIndex = 19
        Me.btnF7.Text = "&Speak"
        '
        'btnF6
        '
        Me.btnF6.Location = New System.Drawing.Point(96, 200)
        Me.btnF6.Name = "btnF6"
        Me.btnF6.Size = New System.Drawing.Size(88, 40)
        Me.btnF6.TabIndex = 18
        Me.btnF6.Text = "&Speak"
        '
        'btnF5
        '
        Me.btnF5.Location = New System.Drawing.Point(8, 200)
        Me.btnF5.Name = "btnF5"
        Me.btnF5.Size = New System.Drawing.Size(88, 40)
        Me.btnF5.TabIndex = 17
        Me.btnF5.Text = "&Speak"
        '
        'btnF4
        '
        Me.btnF4.Location = New System.Drawing.Point(632, 48)
        Me.btnF4.Name = "btnF4"
        Me.btnF4.Size = New System.Drawing.Size(88, 40)
        Me.btnF4.TabIndex = 10
        Me.btnF4.Text = "F4: Thank U"
        '
        'btnF3
        '
        Me.btnF3.Location = New System.Drawing.Point(544, 48)
        Me.btnF3.Name = "btnF3"
        Me.btnF3.Size = New System.Drawing.Size(88, 40)
        Me.btnF3.TabIndex = 9
        Me.btnF3.Text = "F3: No"
        '
        'btnF2
        '
        Me.btnF2.Location = New System.Drawing.Point(456, 48)
        Me.btnF2.Name = "btnF2"
        Me.btnF2.Size = New System.Drawing.Size(88, 40)
        Me.btnF2.TabIndex = 8
        Me.btnF2.Text = "F2: Yes"
        '
        'btnF1
        '
        Me.btnF1.Location = New System.Drawing.Point(368, 48)
        Me.btnF1.Name = "btnF1"
        Me.btnF1.Size = New System.Drawing.Size(88, 40)
        Me.btnF1.TabIndex = 7
        Me.btnF1.Text = "F1: Hello"
        '
        'btnF9
        '
        Me.btnF9.Location = New System.Drawing.Point(368, 200)
        Me.btnF9.Name = "btnF9"
        Me.btnF9.Size = New System.Drawing.Size(88, 40)
        Me.btnF9.TabIndex = 21
        Me.btnF9.Text = "&Speak"
        '
        'btnF10
        '
        Me.btnF10.Location = New System.Drawing.Point(456, 200)
        Me.btnF10.Name = "btnF10"
        Me.btnF10.Size = New System.Drawing.Size(88, 40)
        Me.btnF10.TabIndex = 22
        Me.btnF10.Text = "&Speak"
        '
        'btnF11
        '
        Me.btnF11.Location = New System.Drawing.Point(544, 200)
        Me.btnF11.Name = "btnF11"
        Me.btnF11.Size = New System.Drawing.Size(88, 40)
        Me.btnF11.TabIndex = 23
        Me.btnF11.Text = "&Speak"
        '
        'btnF12
        '
        Me.btnF12.Location = New System.Drawing.Point(632, 200)
        Me.btnF12.Name = "btnF12"
        Me.btnF12.Size = New System.Drawing.Size(88, 40)
        Me.btnF12.TabIndex = 24
        Me.btnF12.Text = "&Speak"
        '
        'lblF1
        '
        Me.lblF1.Location = New System.Drawing.Point(368, 88)
        Me.lblF1.Name = "lblF1"
        Me.lblF1.Size = New System.Drawing.Size(88, 16)
        Me.lblF1.TabIndex = 12
        Me.lblF1.Text = "F1"
        Me.lblF1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblF12
        '
        Me.lblF12.Location = New System.Drawing.Point(632, 240)
        Me.lblF12.Name = "lblF12"
        Me.lblF12.Size = New System.Drawing.Size(88, 16)
        Me.lblF12.TabIndex = 32
        Me.lblF12.Text = "F12"
        Me.lblF12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblF11
        '
        Me.lblF11.Location = New System.Drawing.Point(544, 240)
        Me.lblF11.Name = "lblF11"
        Me.lblF11.Size = New System.Drawing.Size(88, 16)
        Me.lblF11.TabIndex = 31
        Me.lblF11.Text = "F11"
        Me.lblF11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblF10
        '
        Me.lblF10.Location = New System.Drawing.Point(456, 240)
        Me.lblF10.Name = "lblF10"
        Me.lblF10.Size = New System.Drawing.Size(88, 16)
        Me.lblF10.TabIndex = 30
        Me.lblF10.Text = "F10"
        Me.lblF10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblF9
        '
        Me.lblF9.Location = New System.Drawing.Point(368, 240)
        Me.lblF9.Name = "lblF9"
        Me.lblF9.Size = New System.Drawing.Size(88, 16)
        Me.lblF9.TabIndex = 29
        Me.lblF9.Text = "F9"
        Me.lblF9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblF8
        '
        Me.lblF8.Location = New System.Drawing.Point(272, 240)
        Me.lblF8.Name = "lblF8"
        Me.lblF8.Size = New System.Drawing.Size(88, 16)
        Me.lblF8.TabIndex = 28
        Me.lblF8.Text = "F8"
        Me.lblF8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblF7
        '
        Me.lblF7.Location = New System.Drawing.Point(184, 240)
        Me.lblF7.Name = "lblF7"
        Me.lblF7.Size = New System.Drawing.Size(88, 16)
        Me.lblF7.TabIndex = 27
        Me.lblF7.Text = "F7"
        Me.lblF7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblF6
        '
        Me.lblF6.Location = New System.Drawing.Point(96, 240)
        Me.lblF6.Name = "lblF6"
        Me.lblF6.Size = New System.Drawing.Size(88, 16)
        Me.lblF6.TabIndex = 26
        Me.lblF6.Text = "F6"
        Me.lblF6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblF5
        '
        Me.lblF5.Location = New System.Drawing.Point(8, 240)
        Me.lblF5.Name = "lblF5"
        Me.lblF5.Size = New System.Drawing.Size(88, 16)
        Me.lblF5.TabIndex = 25
        Me.lblF5.Text = "F5"
        Me.lblF5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblF4
        '
        Me.lblF4.Location = New System.Drawing.Point(632, 88)
        Me.lblF4.Name = "lblF4"
        Me.lblF4.Size = New System.Drawing.Size(88, 16)
        Me.lblF4.TabIndex = 15
        Me.lblF4.Text = "F4"
        Me.lblF4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblF3
        '
        Me.lblF3.Location = New System.Drawing.Point(544, 88)
        Me.lblF3.Name = "lblF3"
        Me.lblF3.Size = New System.Drawing.Size(88, 16)
        Me.lblF3.TabIndex = 14
        Me.lblF3.Text = "F3"
        Me.lblF3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblF2
        '
        Me.lblF2.Location = New System.Drawing.Point(456, 88)
        Me.lblF2.Name = "lblF2"
        Me.lblF2.Size = New System.Drawing.Size(88, 16)
        Me.lblF2.TabIndex = 13
        Me.lblF2.Text = "F2"
        Me.lblF2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tbVolume
        '
        Me.tbVolume.LargeChange = 10
        Me.tbVolume.Location = New System.Drawing.Point(64, 0)
        Me.tbVolume.Maximum = 100
        Me.tbVolume.Name = "tbVolume"
        Me.tbVolume.Size = New System.Drawing.Size(296, 45)
        Me.tbVolume.TabIndex = 1
        Me.tbVolume.TickFrequency = 10
        Me.tbVolume.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'lblVolume
        '
        Me.lblVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVolume.Location = New System.Drawing.Point(8, 8)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(56, 24)
        Me.lblVolume.TabIndex = 0
        Me.lblVolume.Text = "Volume:"
        Me.lblVolume.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblErrorReport
        '
        Me.lblErrorReport.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
        Me.lblErrorReport.BackColor = System.Drawing.SystemColors.Window
        Me.lblErrorReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErrorReport.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblErrorReport.Location = New System.Drawing.Point(16, 128)
        Me.lblErrorReport.Name = "lblErrorReport"
        Me.lblErrorReport.Size = New System.Drawing.Size(696, 48)
        Me.lblErrorReport.TabIndex = 34
        Me.lblErrorReport.Text = "Label1"
        Me.lblErrorReport.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblErrorReport.Visible = False
        '
        'mainform
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnStop
        Me.ClientSize = New System.Drawing.Size(728, 532)
        Me.Controls.Add(Me.lblVolume)
        Me.Controls.Add(Me.tbVolume)
        Me.Controls.Add(Me.lblF2)
        Me.Controls.Add(Me.lblF3)
        Me.Controls.Add(Me.lblF4)
        Me.Controls.Add(Me.lblF5)
        Me.Controls.Add(Me.lblF6)
        Me.Controls.Add(Me.lblF7)
        Me.Controls.Add(Me.lblF8)
        Me.Controls.Add(Me.lblF9)
        Me.Controls.Add(Me.lblF10)
        Me.Controls.Add(Me.lblF11)
        Me.Controls.Add(Me.lblF12)
        Me.Controls.Add(Me.lblF1)
        Me.Controls.Add(Me.btnF9)
        Me.Controls.Add(Me.btnF10)
        Me.Controls.Add(Me.btnF11)
        Me.Controls.Add(Me.btnF12)
        Me.Controls.Add(Me.btnF1)
        Me.Controls.Add(Me.btnF2)
        Me.Controls.Add(Me.btnF3)
        Me.Controls.Add(Me.btnF4)
        Me.Controls.Add(Me.btnF5)
        Me.Controls.Add(Me.btnF6)
        Me.Controls.Add(Me.btnF7)
        Me.Controls.Add(Me.btnF8)
        Me.Controls.Add(Me.pnlIcons)
        Me.Controls.Add(Me.btnBreak)
        Me.Controls.Add(Me.lblVoice)
        Me.Controls.Add(Me.lblInstructions)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.cbVoices)
        Me.Controls.Add(Me.btnSpeak)
        Me.Controls.Add(Me.lblErrorReport)
        Me.Controls.Add(Me.txtText)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mnuMain
        Me.MinimumSize = New System.Drawing.Size(736, 330)
        Me.Name = "mainform"
        Me.Text = "JTalk"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.tbVolume, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
