' An MDI frame window that hosts the main chat form and any remote display windows, passes menu
' commands to the controller's command object, and shows the remote connection count and login
' state in its status bar. On load, the status bar starts as disconnected and logged out, and
' mainform is attached as a child. Each child's Closed, VisibleChanged and TextChanged events are
' routed to genericWindowStateChange, which lays the children out again and rebuilds the Window
' menu. The Window menu entries are created by updateWindowMenuItems and matched back to forms by
' focusWindow, so both must number duplicate titles the same way. Closing the frame shuts down the
' controller, and closing mainform exits the application.
Partial Public Class MasterMDI

    'This call is required by the Windows Form Designer.
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Field initializers run in the order written, so controller must stay above the two fields
    ''' that read their objects from it.
    ''' </summary>
    Private controller As New controller()
    ''' <summary>
    ''' WithEvents lets the Handles clause below bind loginStatusChanged to this object.
    ''' </summary>
    Private WithEvents ctrlCommands As ControllerCommands = controller.ctrlCommands
    Private WithEvents mf As New mainform()
    Private WithEvents remote As RemoteDisplayConnection = controller.remoteConnection

    Private Sub MasterMDI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        configureConnectionsStatusBar(0)
        configureLoggedInStatusBar(False)
        configureLoggedInOutMenuItem(False)

        'indirect performance hag
        AddHandler mf.Closed, AddressOf genericWindowStateChange
        ' These handlers are attached before Show, so the VisibleChanged raised by Show already
        ' runs genericWindowStateChange.
        AddHandler mf.VisibleChanged, AddressOf genericWindowStateChange
        AddHandler mf.TextChanged, AddressOf genericWindowStateChange
        mf.MdiParent = Me
        mf.WindowState = FormWindowState.Normal
        mf.Show()
        mf.WindowState = FormWindowState.Maximized
        updateWindowMenuItems()

    End Sub
    ''' <summary>
    ''' mf.Closed is handled here through Handles and also through the AddHandler in Load, so both
    ''' handlers run.
    ''' </summary>
    Private Sub mf_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles mf.Closed
        'the only reason this case would eer be called is because the user disabled jigsaw talk.
        Application.Exit()

    End Sub
    Private Sub miExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miExit.Click
        Application.Exit()

    End Sub
    Private Sub miImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miImport.Click
        ctrlCommands.importConfiguration()

    End Sub
    Private Sub miExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miExport.Click
        ctrlCommands.exportConfiguration()

    End Sub
    Private Sub mnuAbbreviations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbbreviations.Click
        ctrlCommands.showAbbreviations()

    End Sub
    Private Sub miAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAbout.Click
        ctrlCommands.showAbout()

    End Sub
    Private Sub mnuTile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTile.Click
        LayoutMdi(MdiLayout.TileHorizontal)

    End Sub
    Private Sub mnuCascade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCascade.Click
        LayoutMdi(MdiLayout.Cascade)

    End Sub
    Private Sub updateWindowMenuItems()
        Dim winCount As Integer
        Dim colItm As System.Windows.Forms.MenuItem
        Dim x As Integer
        ' Keeps the first four Window menu items and deletes the per-window entries from the last
        ' rebuild. It counts down so that the remaining indices do not shift; with four or fewer
        ' items the loop does nothing.
        For x = mnuWindow.MenuItems.Count - 1 To 4 Step -1
            mnuWindow.MenuItems.RemoveAt(x)
        Next

        Dim childForm As Form
        ' Maps each visible title to the number of times it has been seen so far, so two windows
        ' titled "Remote" become "Remote" and "Remote (2)".
        Dim winNames As New Hashtable
        For Each childForm In MdiChildren
            If childForm.Visible Then
                Dim name As String = childForm.Text
                If winNames.ContainsKey(name) = False Then
                    winNames.Add(name, 0)
                End If
                winCount = winNames(name)
                winCount = winCount + 1
                winNames(name) = winCount
                If winCount > 1 Then
                    name = name + " (" + winCount.ToString + ")"
                End If

                ' The item carries only its label, so focusWindow has to find the form again from
                ' this text.
                colItm = New MenuItem(name, AddressOf focusWindow)
                mnuWindow.MenuItems.Add(colItm)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the same labels by walking MdiChildren in the same order as updateWindowMenuItems
    ''' and activates the child whose label equals the clicked item's text. It depends on the titles
    ''' and child order being unchanged since the menu was built.
    ''' </summary>
    Private Sub focusWindow(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim itm As MenuItem = CType(sender, MenuItem)
        Dim childForm As Form
        Dim nameCounter As Integer = 0
        Dim winNames As New Hashtable
        For Each childForm In MdiChildren
            If childForm.Visible Then
                Dim name As String = childForm.Text
                ' Counted as updateWindowMenuItems counts: the second window of a title is "(2)".
                nameCounter = CInt(winNames(name)) + 1
                winNames(name) = nameCounter
                If nameCounter > 1 Then
                    name = name + " (" + nameCounter.ToString + ")"
                End If
                If name = itm.Text Then
                    childForm.Activate()
                    ' Only a minimized window has its state changed. It becomes Normal when other
                    ' windows are visible, or Maximized when it is the only one.
                    If childForm.WindowState = FormWindowState.Minimized Then
                        If countWindows() > 1 Then
                            childForm.WindowState = FormWindowState.Normal
                        Else
                            childForm.WindowState = FormWindowState.Maximized
                        End If
                        childForm.Focus()
                    End If
                End If
            End If

        Next
    End Sub

    Private Sub genericWindowStateChange(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The Static value persists across calls. Layout is redone only when the visible count
        ' changes, while the menu is rebuilt every time because a title may have changed.
        Static lastCount As Integer = 0
        If lastCount <> countWindows() Then
            lastCount = countWindows()
            reArrangeWindows()
        End If
        updateWindowMenuItems()
    End Sub

    ''' <summary>
    ''' For example, 0 gives the disconnected icon, 1 gives the singular message, and 3 gives "3
    ''' remote users are connected".
    ''' </summary>
    Private Sub configureConnectionsStatusBar(ByVal cnt As Integer)
        Dim bmpRef As Bitmap
        Dim sIcon As String
        If cnt = 0 Then
            sIcon = "disconnected.ico"
            sbpConnections.Text = "No remote users are connected"
        ElseIf cnt = 1 Then
            sIcon = "Connected.ico"
            sbpConnections.Text = "One remote user is connected"
        Else
            sIcon = "Connected.ico"
            sbpConnections.Text = cnt.ToString & " remote users are connected"
        End If
        ' The Bitmap(Type, String) constructor loads an embedded resource named relative to this
        ' form type's namespace. A missing resource throws here.
        bmpRef = New Bitmap(Me.GetType, sIcon)
        sbpConnections.Icon = System.Drawing.Icon.FromHandle(bmpRef.GetHicon)
    End Sub
    Private Sub configureLoggedInStatusBar(ByVal loggedIn As Boolean)
        Dim bmpRef As Bitmap
        Dim sIcon As String
        If loggedIn Then
            sIcon = "loggedin.ico"
            sbpLogin.Text = "Logged In"
        Else
            sIcon = "loggedout.ico"
            sbpLogin.Text = "Logged Out"
        End If
        bmpRef = New Bitmap(Me.GetType, sIcon)
        sbpLogin.Icon = System.Drawing.Icon.FromHandle(bmpRef.GetHicon)

    End Sub

    ''' <summary>
    ''' startRemoteDisplay may return Nothing, and then no window is added. Otherwise the form is
    ''' wired like mainform before Show, so its own VisibleChanged triggers a layout.
    ''' </summary>
    Private Sub miConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miConnect.Click
        Dim frm As frmRemoteDisplay = ctrlCommands.startRemoteDisplay

        If frm Is Nothing Then Exit Sub
        frm.MdiParent = Me

        AddHandler frm.Closed, AddressOf genericWindowStateChange
        AddHandler frm.VisibleChanged, AddressOf genericWindowStateChange
        AddHandler frm.TextChanged, AddressOf genericWindowStateChange
        frm.Show()
        updateWindowMenuItems()


    End Sub

    ''' <summary>
    ''' Raised by the remote connection object with the current number of connected users.
    ''' </summary>
    Private Sub remote_ConnectionCountChange(ByVal cnt As Integer) Handles remote.ConnectionCountChange
        configureConnectionsStatusBar(cnt)
    End Sub

    Private Sub ctrlCommands_loginStatusChanged(ByVal bLoggedIn As Boolean) Handles ctrlCommands.loginStatusChanged
        configureLoggedInStatusBar(bLoggedIn)
        configureLoggedInOutMenuItem(bLoggedIn)

    End Sub
    ''' <summary>
    ''' The menu text doubles as the login state: LogInOut_Click compares it with "&amp;Login", so
    ''' these strings must match.
    ''' </summary>
    Private Sub configureLoggedInOutMenuItem(ByVal bLoggedIn As Boolean)
        If bLoggedIn Then
            miLogInOut.Text = "&Log Out"
        Else
            miLogInOut.Text = "&Login"
        End If

    End Sub
    ''' <summary>
    ''' If exactly one window is visible and a mainform exists, that form is maximized. Otherwise,
    ''' remote displays are stacked from the top at 120 pixels high, and mainform is placed below
    ''' them to fill the rest of the client area. Forms are recognized by their full type name
    ''' strings, so renaming the namespace or class changes this behavior.
    ''' </summary>
    Private Sub reArrangeWindows()
        Dim frm As Form
        If countWindows() = 1 Then
            For Each frm In MdiChildren
                If frm.GetType.ToString = "antelope.jtalk.mainform" Then
                    frm.WindowState = FormWindowState.Maximized
                    Exit Sub
                End If
            Next
        End If
        ' Each window is widened to the client width minus 5 whenever that exceeds its default
        ' width (100 or 736).
        Dim logSize As New Size(100, 120)
        Dim windSize As New Size(736, 330)
        Dim needsToTile As Boolean = False
        Dim iLastTop As Integer = 0
        For Each frm In MdiChildren
            If frm.Visible Then
                If frm.GetType.ToString = "antelope.jtalk.frmRemoteDisplay" Then
                    frm.WindowState = FormWindowState.Normal
                    frm.Size = logSize
                    If frm.Width < Me.ClientSize.Width - 5 Then
                        frm.Width = Me.ClientSize.Width - 5
                    End If
                    frm.Location = New Point(0, iLastTop)
                    iLastTop += frm.Height
                End If
            End If
        Next
        Dim htMainH As Integer
        For Each frm In MdiChildren
            If frm.Visible Then
                If frm.GetType.ToString = "antelope.jtalk.mainform" Then
                    frm.WindowState = FormWindowState.Normal
                    frm.Size = windSize
                    ' Example: a client height of 600, two remote displays (iLastTop 240) and a
                    ' 22-pixel status bar give 600-240-5-22 = 333. That is greater than 330, so
                    ' mainform grows to 333; anything up to 330 keeps it at 330 and sets
                    ' needsToTile.
                    htMainH = Me.ClientSize.Height - iLastTop - 5 - Me.sbStatus.Height
                    If htMainH > frm.Height Then frm.Height = htMainH Else needsToTile = True
                    If frm.Width < Me.ClientSize.Width - 5 Then
                        frm.Width = Me.ClientSize.Width - 5
                    End If
                    frm.Location = New Point(0, iLastTop)
                    iLastTop += frm.Height
                End If
            End If
        Next
        ' When mainform cannot fit below the stacked displays, the stacked layout is replaced by a
        ' cascade of all children.
        If needsToTile Then
            Me.LayoutMdi(MdiLayout.Cascade)
        End If
    End Sub

    ''' <summary>
    ''' The controller is shut down as the frame starts closing.
    ''' </summary>
    Private Sub MasterMDI_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        controller.shutdown()
    End Sub

    Private Sub miAutoArrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAutoArrange.Click
        reArrangeWindows()

    End Sub

    Private Sub miGlobalOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miGlobalOptions.Click
        ctrlCommands.showGlobalOptions()

    End Sub

    Private Sub miVocabulary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miVocabulary.Click
        ctrlCommands.showVocabulary()
    End Sub
    ''' <summary>
    ''' Hidden forms stay in MdiChildren, so only visible ones are counted. Every layout and menu
    ''' decision uses this count.
    ''' </summary>
    Private Function countWindows() As Integer
        countWindows = 0
        Dim frm As Form
        For Each frm In MdiChildren
            If frm.Visible Then
                countWindows = countWindows + 1
            End If
        Next

    End Function

    Private Sub miHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miHelpContents.Click
        ' Opens the compiled HTML help file at its table of contents; the index item below uses
        ' the same file.
        Help.ShowHelp(Me, "jtalk.chm", HelpNavigator.TableOfContents)

    End Sub

    Private Sub miHelpIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miHelpIndex.Click
        Help.ShowHelp(Me, "jtalk.chm", HelpNavigator.Index)

    End Sub

    Private Sub miCheckUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miCheckUpdates.Click
        ' The update check is reached through the controller directly, not through ctrlCommands.
        controller.updateCheck.checkForUpdates()

    End Sub

    Private Sub miSetPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSetPassword.Click
        ctrlCommands.setPassword()
    End Sub

    Private Sub LogInOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miLogInOut.Click
        ' Chooses between login and logout from the text set by configureLoggedInOutMenuItem.
        If miLogInOut.Text = "&Login" Then
            ctrlCommands.doLogin()
        Else
            ctrlCommands.doLogout()
        End If
    End Sub

End Class
