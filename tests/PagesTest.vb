''' <summary>
''' Tests pages through the running program: a Navigate button reaching a login-protected page and
''' goBack returning, and edited buttons carried to another cell surviving a reload. It also covers
''' the layout dialog changing rows, columns and login, and the new-page dialog refusing blank or
''' existing names and trimming the one it accepts.
''' </summary>
<Collection("program")>
Public Class PagesTest
    <Fact>
    Public Sub NavigateButtonOpensAProtectedPageAfterLoginAndBackReturns()
        freshStart()
        ui(Sub()
               Dim food As New clPage("Food")
               food.requireLogin = True
               food.saveChanges()
               Dim go As New clGlobalOption
               go.Password = "pw"
               go.saveChanges()
               Dim home As New clPage("Home")
               home(0, 0).command = "Navigate"
               home(0, 0).navigation = "Food"
           End Sub)
        ' The Home button is fetched before the click so the test can later see it disposed, as
        ' switching pages replaces the page's buttons.
        Dim homeButton As Button = ui(Function() pageButton(0, 0))
        ' Food requires login, so the click opens the login dialog and must run through begin.
        begin(Sub() homeButton.PerformClick())
        fillIn(Sub(f) find(Of TextBox)(f, "txtPassword").Text = "wrong", "btnLogin")
        Assert.Equal("Invalid Password", answer(DialogResult.OK))
        fillIn(Sub(f) find(Of TextBox)(f, "txtPassword").Text = "pw", "btnLogin")
        ' The switch happens after the login dialog closes, so the test polls for the window title
        ' naming Food.
        waitFor(Function() ui(Function() main().Text) = "Food")
        Assert.True(ui(Function() homeButton.IsDisposed))
        ui(Sub() controller.ctrlCommands.goBack())
        Assert.Equal("Home", ui(Function() main().Text))
    End Sub

    <Fact>
    Public Sub EditedAndPastedButtonsSurviveARestart()
        freshStart()
        begin(Sub() pageButton(0, 0).ContextMenu.MenuItems(0).PerformClick())
        fillIn(Sub(f)
                   find(Of ComboBox)(f, "cbCommand").Text = "Speak"
                   find(Of TextBox)(f, "txtSpeech").Text = "hi there"
                   find(Of TextBox)(f, "txtLabel").Text = "Hi"
                   find(Of TextBox)(f, "txtTooltip").Text = "greeting"
                   ' The dialog takes the back color from this button's BackColor.
                   find(Of Button)(f, "btnBackColor").BackColor = Color.Red
               End Sub, "btnOK")
        waitFor(Function() ui(Function() pageButton(0, 0).Text) = "Hi")
        ui(Sub()
               ' The second context item of (0,0) and the third of (1,2) carry the edited button
               ' across; after the reload both cells hold the same text, speech, command and back
               ' color.
               pageButton(0, 0).ContextMenu.MenuItems(1).PerformClick()
               pageButton(1, 2).ContextMenu.MenuItems(2).PerformClick()
               Dim c As New clConfig
               c.reload()
               Dim home As New clPage("Home")
               Assert.Equal("greeting", home(0, 0).tooltip)
               For Each b As clButtonInfo In {home(0, 0), home(1, 2)}
                   Assert.Equal({"Hi", "hi there", "Speak"}, {b.text, b.speech, b.command})
                   Assert.Equal(Color.Red.ToArgb(), b.backcolor.ToArgb())
               Next
           End Sub)
    End Sub

    <Fact>
    Public Sub PageConfigurationChangesRowsColumnsAndLogin()
        freshStart()
        ui(Sub() controller.ctrlCommands.switchPage("Private"))
        begin(Sub() controller.ctrlCommands.showPageLayout("Private"))
        fillIn(Sub(f)
                   find(Of TextBox)(f, "txtRows").Text = "2"
                   find(Of TextBox)(f, "txtColumns").Text = "3"
                   find(Of CheckBox)(f, "cbPrivate").Checked = True
               End Sub, "btnOK")
        Assert.Equal("Security Warning", answer(DialogResult.OK))
        ' 2 rows by 3 columns gives 6 buttons in the icon panel once the new layout is drawn.
        waitFor(Function() ui(Function() find(Of Panel)(main(), "pnlIcons").Controls.Count) = 6)
        ui(Sub()
               Dim c As New clConfig
               c.reload()
               Dim p As New clPage("Private")
               Assert.Equal({2, 3}, {p.rows, p.columns})
               Assert.True(p.requireLogin)
           End Sub)
    End Sub

    <Fact>
    Public Sub NewPageRefusesAnEmptyOrExistingName()
        freshStart()
        begin(Sub() controller.ctrlCommands.addPage())
        ' Two spaces count as an empty name; closes:=False keeps the refused dialog open for the
        ' next attempts.
        Dim dialog As Form = fillIn(Sub(f) find(Of TextBox)(f, "txtPageName").Text = "  ", "btnOK", closes:=False)
        Assert.Equal("Cannot Create Page", answer(DialogResult.OK))
        fillIn(Sub(f) find(Of TextBox)(f, "txtPageName").Text = "Home", "btnOK", dialog, closes:=False)
        Assert.Equal("Cannot Create Page", answer(DialogResult.OK))
        ' The spaces around the name are trimmed, so the page is stored as Drinks.
        fillIn(Sub(f) find(Of TextBox)(f, "txtPageName").Text = " Drinks ", "btnOK", dialog)
        waitFor(Function() ui(Function() clPage.pageExists("Drinks")))
        Assert.Equal({"Drinks", "Home"}, ui(Function() clPage.getPages()))
    End Sub
End Class
