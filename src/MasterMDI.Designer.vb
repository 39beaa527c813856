Partial Public Class MasterMDI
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
    Friend WithEvents mainMenuBar As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents miImport As System.Windows.Forms.MenuItem
    Friend WithEvents miExport As System.Windows.Forms.MenuItem
    Friend WithEvents miExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbbreviations As System.Windows.Forms.MenuItem
    Friend WithEvents miGlobalOptions As System.Windows.Forms.MenuItem
    Friend WithEvents miVocabulary As System.Windows.Forms.MenuItem
    Friend WithEvents miHelpContents As System.Windows.Forms.MenuItem
    Friend WithEvents miHelpIndex As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents miAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWindow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCascade As System.Windows.Forms.MenuItem
    Friend WithEvents miWindowSeperator As System.Windows.Forms.MenuItem
    Friend WithEvents sbStatus As System.Windows.Forms.StatusBar
    Friend WithEvents sbpConnections As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuRemote As System.Windows.Forms.MenuItem
    Friend WithEvents miConnect As System.Windows.Forms.MenuItem
    Friend WithEvents miAutoArrange As System.Windows.Forms.MenuItem
    Friend WithEvents miCheckUpdates As System.Windows.Forms.MenuItem
    Friend WithEvents sbpLogin As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpBlank As System.Windows.Forms.StatusBarPanel
    Friend WithEvents miSetPassword As System.Windows.Forms.MenuItem
    Friend WithEvents miLogInOut As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MasterMDI))
        Me.mainMenuBar = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.miImport = New System.Windows.Forms.MenuItem
        Me.miExport = New System.Windows.Forms.MenuItem
        Me.miExit = New System.Windows.Forms.MenuItem
        Me.mnuOptions = New System.Windows.Forms.MenuItem
        Me.mnuAbbreviations = New System.Windows.Forms.MenuItem
        Me.miGlobalOptions = New System.Windows.Forms.MenuItem
        Me.miLogInOut = New System.Windows.Forms.MenuItem
        Me.miSetPassword = New System.Windows.Forms.MenuItem
        Me.miVocabulary = New System.Windows.Forms.MenuItem
        Me.mnuRemote = New System.Windows.Forms.MenuItem
        Me.miConnect = New System.Windows.Forms.MenuItem
        Me.mnuWindow = New System.Windows.Forms.MenuItem
        Me.miAutoArrange = New System.Windows.Forms.MenuItem
        Me.mnuTile = New System.Windows.Forms.MenuItem
        Me.mnuCascade = New System.Windows.Forms.MenuItem
        Me.miWindowSeperator = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.miHelpContents = New System.Windows.Forms.MenuItem
        Me.miHelpIndex = New System.Windows.Forms.MenuItem
        Me.miCheckUpdates = New System.Windows.Forms.MenuItem
        Me.miAbout = New System.Windows.Forms.MenuItem
        Me.sbStatus = New System.Windows.Forms.StatusBar
        Me.sbpConnections = New System.Windows.Forms.StatusBarPanel
        Me.sbpLogin = New System.Windows.Forms.StatusBarPanel
        Me.sbpBlank = New System.Windows.Forms.StatusBarPanel
        CType(Me.sbpConnections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpBlank, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mainMenuBar
        '
        Me.mainMenuBar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuOptions, Me.mnuRemote, Me.mnuWindow, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miImport, Me.miExport, Me.miExit})
        Me.mnuFile.MergeOrder = 10
        Me.mnuFile.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.mnuFile.Text = "&File"
        '
        'miImport
        '
        Me.miImport.Index = 0
        Me.miImport.Text = "&Import Configuration"
        '
        'miExport
        '
        Me.miExport.Index = 1
        Me.miExport.Text = "&Export Configuration"
        '
        'miExit
        '
        Me.miExit.Index = 2
        Me.miExit.Text = "E&xit"
        '
        'mnuOptions
        '
        Me.mnuOptions.Index = 1
        Me.mnuOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAbbreviations, Me.miGlobalOptions, Me.miLogInOut, Me.miSetPassword, Me.miVocabulary})
        Me.mnuOptions.MergeOrder = 20
        Me.mnuOptions.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.mnuOptions.Text = "&Options"
        '
        'mnuAbbreviations
        '
        Me.mnuAbbreviations.Index = 0
        Me.mnuAbbreviations.MergeOrder = 10
        Me.mnuAbbreviations.Text = "&Abbreviations"
        '
        'miGlobalOptions
        '
        Me.miGlobalOptions.Index = 1
        Me.miGlobalOptions.MergeOrder = 20
        Me.miGlobalOptions.Text = "&Global Options"
        '
        'miLogInOut
        '
        Me.miLogInOut.Index = 2
        Me.miLogInOut.MergeOrder = 32
        Me.miLogInOut.Text = "&Login"
        '
        'miSetPassword
        '
        Me.miSetPassword.Index = 3
        Me.miSetPassword.MergeOrder = 45
        Me.miSetPassword.Text = "Set Login &Password"
        '
        'miVocabulary
        '
        Me.miVocabulary.Index = 4
        Me.miVocabulary.MergeOrder = 50
        Me.miVocabulary.Text = "&Vocabulary"
        '
        'mnuRemote
        '
        Me.mnuRemote.Index = 2
        Me.mnuRemote.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miConnect})
        Me.mnuRemote.MergeOrder = 40
        Me.mnuRemote.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.mnuRemote.Text = "&Remote"
        '
        'miConnect
        '
        Me.miConnect.Index = 0
        Me.miConnect.Text = "&Connect to Remote Host"
        '
        'mnuWindow
        '
        Me.mnuWindow.Index = 3
        Me.mnuWindow.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miAutoArrange, Me.mnuTile, Me.mnuCascade, Me.miWindowSeperator})
        Me.mnuWindow.MergeOrder = 1000
        Me.mnuWindow.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.mnuWindow.Text = "&Window"
        '
        'miAutoArrange
        '
        Me.miAutoArrange.Index = 0
        Me.miAutoArrange.Text = "&Auto Arrange"
        '
        'mnuTile
        '
        Me.mnuTile.Index = 1
        Me.mnuTile.Text = "&Tile"
        '
        'mnuCascade
        '
        Me.mnuCascade.Index = 2
        Me.mnuCascade.Text = "&Cascade"
        '
        'miWindowSeperator
        '
        Me.miWindowSeperator.Index = 3
        Me.miWindowSeperator.Text = "-"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 4
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miHelpContents, Me.miHelpIndex, Me.miCheckUpdates, Me.miAbout})
        Me.mnuHelp.MergeOrder = 5000
        Me.mnuHelp.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.mnuHelp.Text = "&Help"
        '
        'miHelpContents
        '
        Me.miHelpContents.Index = 0
        Me.miHelpContents.MergeOrder = 50
        Me.miHelpContents.Text = "Help &Contents"
        '
        'miHelpIndex
        '
        Me.miHelpIndex.Index = 1
        Me.miHelpIndex.MergeOrder = 60
        Me.miHelpIndex.Text = "Help &Index"
        '
        'miCheckUpdates
        '
        Me.miCheckUpdates.Index = 2
        Me.miCheckUpdates.MergeOrder = 950
        Me.miCheckUpdates.Text = "Check for &Updates"
        '
        'miAbout
        '
        Me.miAbout.Index = 3
        Me.miAbout.MergeOrder = 10000
        Me.miAbout.Text = "&About JTalk"
        '
        'sbStatus
        '
        Me.sbStatus.Location = New System.Drawing.Point(0, 364)
        Me.sbStatus.Name = "sbStatus"
        Me.sbStatus.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpConnections, Me.sbpLogin, Me.sbpBlank})
        Me.sbStatus.ShowPanels = True
        Me.sbStatus.Size = New System.Drawing.Size(732, 22)
        Me.sbStatus.TabIndex = 1
        '
        'sbpConnections
        '
        Me.sbpConnections.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpConnections.MinWidth = 100
        '
        'sbpLogin
        '
        Me.sbpLogin.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpLogin.MinWidth = 100
        '
        'sbpBlank
        '
        Me.sbpBlank.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbpBlank.Width = 516
        '
        'MasterMDI
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(732, 386)
        Me.Controls.Add(Me.sbStatus)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Menu = Me.mainMenuBar
        Me.MinimumSize = New System.Drawing.Size(740, 350)
        Me.Name = "MasterMDI"
        Me.Text = "JTalk"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.sbpConnections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpLogin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpBlank, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
