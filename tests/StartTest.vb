<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

<Collection("program")>
Public Class StartTest
    <Fact>
    Public Sub FirstStartShowsTheHomePageFromTheDefaultConfiguration()
        RunningProgram.start()
        Dim m As mainform = main()
        ui(Sub()
               Assert.Same(master(), m.MdiParent)
               Assert.Equal("Home", m.Text)
               Assert.Equal(16, find(Of Panel)(m, "pnlIcons").Controls.Count)
               Assert.All(Enumerable.Range(0, 12), Sub(c) Assert.Single(m.Controls.Find("-1:" & c, True)))
               Assert.Contains("SAPI: Stand-in Adult Female", find(Of ComboBox)(m, "cbVoices").Items.Cast(Of String))
               Assert.Contains("SAPI4: Stand-in Child", find(Of ComboBox)(m, "cbVoices").Items.Cast(Of String))
           End Sub)
        Dim bar As StatusBar = ui(Function() find(Of StatusBar)(master(), "sbStatus"))
        Assert.Equal({"No remote users are connected", "Logged Out"}, ui(Function() bar.Panels.Cast(Of StatusBarPanel).Take(2).Select(Function(p) p.Text).ToArray()))
        Assert.True(IO.File.Exists(IO.Path.Combine(Environment.GetEnvironmentVariable("XDG_CONFIG_HOME"), "JTalk", "JTalk.xml")))
    End Sub
End Class
