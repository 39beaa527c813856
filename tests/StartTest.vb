<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

<Collection("program")>
Public Class StartTest
    <Fact>
    Public Sub FirstStartShowsTheHomePageFromTheDefaultConfiguration()
        RunningProgram.start()
        ' Both engines' voices come joined by bars in one entry, between the key count and the
        ' remote and login status texts.
        Assert.Equal({"Home", "True", "16 buttons", "12 keys",
                      "SAPI: Stand-in Adult Female|SAPI: Stand-in Adult Male|SAPI4: Stand-in Child|SAPI4: Stand-in Elder",
                      "No remote users are connected", "Logged Out"}, startScreen)
    End Sub
End Class
