''' <summary>
''' Drives the running program through its UI: a Home cell set to the Sketch Pad command must report
''' that TabletPC hardware is missing, and the three help menu entries, clicked in turn, must leave
''' the open form count unchanged.
''' </summary>
<Collection("program")>
Public Class SketchPadHelpTest
    <Fact>
    Public Sub TheSketchPadCommandSaysItNeedsATabletPC()
        freshStart()
        ui(Sub() cell("Home", 0, 0).command = "Sketch Pad")
        begin(Sub() pageButton(0, 0).PerformClick())
        Assert.Equal("TabletPC Hardware not detected!", answer(DialogResult.OK))
    End Sub

    <Fact>
    Public Sub HelpEntriesOpenNoWindowWithoutAHelpViewer()
        freshStart()
        ui(Sub()
               Dim before As Integer = Application.OpenForms.Count
               menu(master(), "Help &Contents").PerformClick()
               menu(master(), "Help &Index").PerformClick()
               menu(main(), "&Main Window Help").PerformClick()
               Assert.Equal(before, Application.OpenForms.Count)
           End Sub)
    End Sub
End Class
