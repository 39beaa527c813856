''' <summary>
''' Drives the program's export and import through its menus and dialogs. A Home page whose first
''' button holds text, a picture and a red background, plus a page Food, is exported whole and as a
''' single page. The files are then read back after freshStart, including as a newly named page. The
''' Collection attribute keeps these tests out of parallel runs with the rest of that xUnit
''' collection. Dialogs are filled by control name with fillIn, file choosers with chooseFile, and
''' message boxes with answer.
''' </summary>
<Collection("program")>
Public Class ExportImportTest
    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test gets its own folder under the temp
    ''' path.
    ''' </summary>
    Private ReadOnly folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "jtalk-export-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(folder)
    End Sub

    ''' <summary>Puts a picture on the Home page's first button and adds a page "Food".</summary>
    Private Sub makeConfiguration()
        Dim picture As String = IO.Path.Combine(folder, "dot.png")
        writePicture(picture)
        ui(Sub()
               Dim home As New clPage("Home")
               home(0, 0).text = "Pic"
               home(0, 0).image = picture
               home(0, 0).backcolor = Color.Red
               home(0, 0).saveChanges()
               clPage.createPage("Food")
               home.saveChanges()
           End Sub)
    End Sub

    <Fact>
    Public Sub AConfigurationAndAPageWithItsPictureAreReadBackIntoANewDataFolder()
        freshStart()
        makeConfiguration()
        begin(Sub() menu(master(), "&Export Configuration").PerformClick())
        fillIn(Sub(f) find(Of RadioButton)(f, "rbEntire").Checked = True, "btnOK")
        chooseFile(IO.Path.Combine(folder, "all.jc"))
        waitFor(Function() IO.File.Exists(IO.Path.Combine(folder, "all.jc")))
        begin(Sub() menu(master(), "&Export Configuration").PerformClick())
        fillIn(Sub(f)
                   find(Of RadioButton)(f, "rbSingle").Checked = True
                   find(Of ComboBox)(f, "cbPage").SelectedItem = "Home"
               End Sub, "btnOK")
        chooseFile(IO.Path.Combine(folder, "home.jp"))
        waitFor(Function() IO.File.Exists(IO.Path.Combine(folder, "home.jp")))

        freshStart()
        begin(Sub() menu(master(), "&Import Configuration").PerformClick())
        chooseFile(IO.Path.Combine(folder, "all.jc"))
        waitFor(Function() ui(Function() clPage.pageExists("Food")))
        Assert.Equal("Pic", ui(Function() cell("Home", 0, 0).text))

        freshStart()
        ' A colour of this folder's own takes the ID that red has in the file.
        ui(Sub() cell("Home", 1, 1).backcolor = Color.Green)
        begin(Sub() menu(master(), "&Import Configuration").PerformClick())
        chooseFile(IO.Path.Combine(folder, "home.jp"))
        fillIn(Sub(f)
                   find(Of RadioButton)(f, "rbCreate").Checked = True
                   find(Of TextBox)(f, "txtPage").Text = "Copy"
               End Sub, "btnOK")
        waitFor(Function() ui(Function() clPage.pageExists("Copy")))
        ui(Sub()
               Dim copy As clButtonInfo = cell("Copy", 0, 0)
               Assert.Equal("Pic", copy.text)
               ' Colours are compared by ARGB because Color equality also looks at whether a
               ' colour is a named one.
               Assert.Equal(Color.Red.ToArgb(), copy.backcolor.ToArgb())
               Assert.True(IO.File.Exists(copy.image))
               ' Importing the page file as Copy must not bring back Food, which the
               ' whole-configuration import created before this freshStart.
               Assert.False(clPage.pageExists("Food"))
               ' A picture that another program has open for reading still shows.
               Using reader As New IO.FileStream(copy.image, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                   controller.ctrlCommands.switchPage("Copy")
               End Using
               Assert.NotNull(pageButton(0, 0).Image)
           End Sub)
    End Sub

    <Fact>
    Public Sub APageImportNeedsANewNameAndRefusesAnotherVersion()
        freshStart()
        makeConfiguration()
        Dim page As String = IO.Path.Combine(folder, "home.jp")
        ui(Sub() Call New clExportImport().exportPage(page, "Home"))
        begin(Sub() menu(master(), "&Import Configuration").PerformClick())
        chooseFile(page)
        Dim dialog As Form = fillIn(Sub(f) find(Of RadioButton)(f, "rbCreate").Checked = True, "btnOK", closes:=False)
        ' With rbCreate chosen and no name typed, OK is expected to raise the Invalid Input
        ' message and leave the dialog open for another try.
        Assert.Equal("Invalid Input", answer(DialogResult.OK))
        fillIn(Sub(f) find(Of TextBox)(f, "txtPage").Text = " Food ", "btnOK", dialog, closes:=False)
        ' The padded name must still count as the existing Food page.
        Assert.Equal("Button Page Already Exists", answer(DialogResult.OK))
        ' f.Text = f.Text changes nothing; the call only presses Cancel on the same dialog.
        fillIn(Sub(f) f.Text = f.Text, "btnCancel", dialog)

        ' Rewriting the stored value 1.42 as 1.41 gives a file that the import is expected to
        ' refuse, leaving the page list as it was.
        IO.File.WriteAllText(page, IO.File.ReadAllText(page).Replace("<value>1.42</value>", "<value>1.41</value>"))
        begin(Sub() menu(master(), "&Import Configuration").PerformClick())
        chooseFile(page)
        fillIn(Sub(f) find(Of TextBox)(f, "txtPage").Text = "Older", "btnOK")
        Assert.Equal("Unable to Import", answer(DialogResult.OK))
        Assert.Equal({"Food", "Home"}, ui(Function() clPage.getPages()))
    End Sub
End Class
