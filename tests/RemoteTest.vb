''' <summary>
''' Connects the program's remote display to its own listener and checks the mirror window that
''' results. Text and selection reach it, it opens while Home shows a picture, and the Window menu
''' lists, arranges and activates it beside the page window. openMirror and closeMirror wait on the
''' status bar's first panel.
''' </summary>
<Collection("program")>
Public Class RemoteTest
    ''' <summary>Connects this program's remote display to its own listener, allows it, and returns the mirror window.</summary>
    Friend Shared Function openMirror() As frmRemoteDisplay
        Dim port As Integer = ui(Function() New clGlobalOption().NetPort)
        begin(Sub() menu(master(), "&Connect to Remote Host").PerformClick())
        fillIn(Sub(f) find(Of ComboBox)(f, "cbServer").Text = "127.0.0.1 " & port, "btnOK")
        Assert.Equal("Allow remote display connection?", answer(DialogResult.Yes))
        waitFor(Function() status()(0) = "One remote user is connected")
        ' Single fails unless exactly one mirror is open, so each opened mirror has to be closed
        ' before the next openMirror.
        Return ui(Function() Application.OpenForms.OfType(Of frmRemoteDisplay).Single())
    End Function

    Friend Shared Sub closeMirror(ByVal mirror As frmRemoteDisplay)
        ui(Sub() mirror.Close())
        ' Waiting until the count is back to none keeps a later test from finding the connection
        ' still open.
        waitFor(Function() status()(0) = "No remote users are connected")
    End Sub

    <Fact>
    Public Sub AnAllowedRemoteDisplayMirrorsTextAndSelection()
        freshStart()
        begin(Sub() menu(master(), "&Connect to Remote Host").PerformClick())
        Dim dialog As Form = fillIn(Sub(f) find(Of ComboBox)(f, "cbServer").Text = "127.0.0.1 port", "btnOK", closes:=False)
        Assert.Equal("Invalid Address Format", answer(DialogResult.OK))
        ' Assigning the caption to itself changes nothing; fillIn only needs some fields action
        ' before Cancel is pressed.
        fillIn(Sub(f) f.Text = f.Text, "btnCancel", dialog)

        Dim mirror As frmRemoteDisplay = openMirror()
        Dim shown As TextBox = ui(Function() find(Of TextBox)(mirror, "txtServer"))
        ui(Sub()
               Dim text As TextBox = find(Of TextBox)(main(), "txtText")
               text.Text = "hello there"
               ' Start 6 and length 5 select the word there in hello there.
               controller.display.setSelectionBounds(6, 5)
           End Sub)
        ' The mirror is updated over the connection, not at once, so the test polls.
        waitFor(Function() ui(Function() shown.Text = "hello there" AndAlso shown.SelectionStart = 6 AndAlso shown.SelectionLength = 5))
        ui(Sub() find(Of TextBox)(main(), "txtText").Text = "hello")
        waitFor(Function() ui(Function() shown.Text) = "hello")
        closeMirror(mirror)
    End Sub

    <Fact>
    Public Sub TheMirrorOpensWhileTheHomePageShowsAPicture()
        freshStart()
        Dim picture As String = IO.Path.GetTempFileName()
        writePicture(picture)
        ui(Sub()
               cell("Home", 0, 0).image = picture
               controller.ctrlCommands.switchPage("Home")
           End Sub)
        Dim mirror As frmRemoteDisplay = openMirror()
        Assert.True(ui(Function() mirror.Visible AndAlso main().Visible AndAlso pageButton(0, 0).Image IsNot Nothing))
        closeMirror(mirror)
    End Sub
End Class

<Collection("program")>
Public Class WindowsTest
    <Fact>
    Public Sub TheWindowMenuListsArrangesAndActivatesTheChildren()
        freshStart()
        Dim mirror As frmRemoteDisplay = RemoteTest.openMirror()
        ui(Sub()
               master().Size = New Size(1000, 800)
               Dim window As MenuItem = menu(master(), "&Window")
               ' The first four items are skipped; the entries after them list the child windows
               ' by caption.
               Assert.Equal({"Home", "Remote Display Mirror"}, window.MenuItems.Cast(Of MenuItem).Skip(4).Select(Function(i) i.Text))
               menu(master(), "&Cascade").PerformClick()
               Assert.NotEqual(mirror.Location, main().Location)
               menu(master(), "&Auto Arrange").PerformClick()
               ' Auto Arrange at this frame size puts the mirror at the top left and the page
               ' window 120 pixels below it.
               Assert.Equal({New Point(0, 0), New Point(0, 120)}, {mirror.Location, main().Location})
               window.MenuItems(4).PerformClick()
               Assert.Same(main(), master().ActiveMdiChild)
               mirror.Text = "Home"
               ' Two children with the same caption are listed with (2) added to the second, so
               ' the entries stay apart.
               Assert.Equal({"Home", "Home (2)"}, window.MenuItems.Cast(Of MenuItem).Skip(4).Select(Function(i) i.Text))
               window.MenuItems(5).PerformClick()
               Assert.Same(mirror, master().ActiveMdiChild)
           End Sub)
        RemoteTest.closeMirror(mirror)
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAndBuild()
        freshStart()
        ui(Sub() menu(master(), "&About JTalk").PerformClick())
        Dim about As frmAbout = ui(Function() Application.OpenForms.OfType(Of frmAbout).Single())
        ui(Sub()
               Assert.Equal("JTalk: " & controller.version, find(Of Label)(about, "lblJTalk").Text)
               Assert.Equal("Build: [ " & Application.ProductVersion & " ]", find(Of Label)(about, "lblVersion").Text)
               find(Of Button)(about, "btnOK").PerformClick()
           End Sub)
    End Sub
End Class
