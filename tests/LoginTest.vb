''' <summary>
''' Drives the login flow as a user would: a password set from the frame's menu logs the user in,
''' and logging out flips the status bar's second panel. Opening global options then asks for the
''' password and refuses a wrong one.
''' </summary>
<Collection("program")>
Public Class LoginTest
    <Fact>
    Public Sub ASetPasswordGuardsDialogsRefusesAWrongOneAndTheStatusBarFollows()
        freshStart()
        begin(Sub() menu(master(), "Set Login &Password").PerformClick())
        fillIn(Sub(f) find(Of TextBox)(f, "txtPassword").Text = "secret", "btnLogin")
        Assert.Equal("The password has been changed", answer(DialogResult.OK))
        Assert.Equal({"No remote users are connected", "Logged In"}, status())
        ui(Sub() menu(master(), "&Log Out").PerformClick())
        Assert.Equal("Logged Out", status()(1))
        begin(Sub() controller.ctrlCommands.showGlobalOptions())
        fillIn(Sub(f) find(Of TextBox)(f, "txtPassword").Text = "nope", "btnLogin")
        Assert.Equal("Invalid Password", answer(DialogResult.OK))
        ' A further login window is awaited, since the one filled before was marked answered and
        ' modal() skips it.
        fillIn(Sub(f) find(Of TextBox)(f, "txtPassword").Text = "secret", "btnLogin")
        Assert.Equal("frmGlobalOptions", modal().Name)
        answer(DialogResult.Cancel)
        Assert.Equal("Logged In", status()(1))
        Assert.NotNull(ui(Function() menu(master(), "&Log Out")))
    End Sub
End Class
