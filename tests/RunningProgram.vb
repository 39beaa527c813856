Imports System.Threading

''' <summary>
''' Starts the program once, through controller.Main on a thread of its own with a new data folder,
''' and lets the tests use it as a person would: calls run on the program's thread, and modal windows
''' are found and answered from the test thread. What the speech engines say is collected.
''' </summary>
Friend Module RunningProgram
    Private started As Boolean
    Private programThread As Thread
    Friend ReadOnly speech As New IO.StringWriter
    Private ReadOnly answered As New List(Of Form)

    Friend Sub start()
        If started Then Return
        started = True
        Console.SetOut(New Echo(Console.Out))
        newDataFolder()
        programThread = New Thread(AddressOf controller.Main)
        programThread.IsBackground = True
        programThread.SetApartmentState(ApartmentState.STA)
        programThread.Start()
        waitFor(Function() controller.masterInvoke IsNot Nothing AndAlso controller.masterInvoke.IsHandleCreated AndAlso main() IsNot Nothing)
        ui(Sub()
               Dim m As mainform = main()
               Dim bar As StatusBar = find(Of StatusBar)(master(), "sbStatus")
               startScreen = {m.Text, (m.MdiParent Is master()).ToString(),
                   find(Of Panel)(m, "pnlIcons").Controls.Count & " buttons",
                   Enumerable.Range(0, 12).Count(Function(c) m.Controls.Find("-1:" & c, True).Length = 1) & " keys",
                   String.Join("|", find(Of ComboBox)(m, "cbVoices").Items.Cast(Of String)),
                   bar.Panels(0).Text, bar.Panels(1).Text}
           End Sub)
    End Sub

    ''' <summary>What the program showed right after it started.</summary>
    Friend startScreen As String()

    ''' <summary>Ends the program as File > Exit does, after the last test.</summary>
    Friend Sub [stop]()
        If Not started Then Return
        ' The program leaves closed dialogs to the finalizer, which on Mono fails at process exit
        ' when it finds their owner already gone; they are disposed while the program still runs.
        ui(Sub() answered.ForEach(Sub(f) f.Dispose()))
        ui(Sub() controller.shutdown())
        programThread.Join(10000)
    End Sub

    ''' <summary>Points the program at a new, empty data folder and returns it.</summary>
    Friend Function newDataFolder() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "jtalk-test-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", folder)
        Return folder
    End Function

    ''' <summary>Starts the program if needed, then loads the default configuration from a new data folder, as a first start does.</summary>
    Friend Sub freshStart()
        start()
        newDataFolder()
        ui(Sub()
               Dim c As New clConfig
               c.reload()
               controller.spCommands.setDefaultVoice()
               controller.spCommands.changeVoice("SAPI: Stand-in Adult Female")
               controller.ctrlCommands.doLogout()
               controller.display.value = ""
               controller.ctrlCommands.switchPage("Home")
           End Sub)
        said()
    End Sub

    Friend Sub ui(ByVal a As Action)
        controller.masterInvoke.Invoke(a)
    End Sub

    Friend Function ui(Of T)(ByVal f As Func(Of T)) As T
        Return CType(controller.masterInvoke.Invoke(f), T)
    End Function

    ''' <summary>Runs an action that opens a modal window, without waiting for it; the result tells when it has ended.</summary>
    Friend Function begin(ByVal a As Action) As IAsyncResult
        Return controller.masterInvoke.BeginInvoke(a)
    End Function

    Friend Sub waitFor(ByVal condition As Func(Of Boolean))
        Dim deadline As Date = Date.UtcNow.AddSeconds(20)
        Do Until condition()
            If Date.UtcNow > deadline Then Throw New TimeoutException("the program did not get there")
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>Waits for the next modal window (a dialog or a message box) and returns it.</summary>
    Friend Function modal() As Form
        Dim f As Form = Nothing
        waitFor(Function()
                    f = ui(Function() Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.Visible AndAlso Not answered.Contains(x)).OrderBy(Function(x) x.GetType().Name = "MessageBoxForm").LastOrDefault())
                    Return f IsNot Nothing
                End Function)
        Return f
    End Function

    ''' <summary>Closes the next modal window with the given result and returns its caption.</summary>
    Friend Function answer(ByVal result As DialogResult) As String
        Dim f As Form = modal()
        answered.Add(f)
        Return ui(Function()
                      f.DialogResult = result
                      Return f.Text
                  End Function)
    End Function

    ''' <summary>
    ''' Fills in the next modal dialog and presses one of its buttons; returns the dialog. A dialog
    ''' that stays open because its input is refused is passed back in as stillOpen.
    ''' </summary>
    Friend Function fillIn(ByVal fields As Action(Of Form), ByVal button As String, Optional ByVal stillOpen As Form = Nothing, Optional ByVal closes As Boolean = True) As Form
        Dim f As Form = If(stillOpen, modal())
        If closes Then answered.Add(f)
        ui(Sub() fields(f))
        begin(Sub() find(Of Button)(f, button).PerformClick())
        Return f
    End Function

    ''' <summary>The menu item of a window's menu bar with the given caption.</summary>
    Friend Function menu(ByVal window As Form, ByVal caption As String) As MenuItem
        Dim items As New Queue(Of MenuItem)(window.Menu.MenuItems.Cast(Of MenuItem))
        Do While items.Count > 0
            Dim item As MenuItem = items.Dequeue()
            If item.Text = caption Then Return item
            For Each child As MenuItem In item.MenuItems
                items.Enqueue(child)
            Next
        Loop
        Return Nothing
    End Function

    ''' <summary>Types a full path into the open file dialog and confirms it.</summary>
    Friend Sub chooseFile(ByVal path As String)
        Dim dialog As Form = modal()
        answered.Add(dialog)
        ui(Sub()
               Dim box As ComboBox = allControls(dialog).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
               box.Text = path
           End Sub)
        begin(Sub() allControls(dialog).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Save" OrElse b.Text.Replace("&", "") = "Open").PerformClick())
    End Sub

    Private Function allControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(allControls(c)))
    End Function

    Friend Function find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>The button of the page shown, or with row -1 the function key, as the program names them.</summary>
    Friend Function pageButton(ByVal row As Integer, ByVal column As Integer) As Button
        Return CType(main().Controls.Find(row & ":" & column, True)(0), Button)
    End Function

    ''' <summary>Writes a small picture, a 4x4 PNG, to the path.</summary>
    Friend Sub writePicture(ByVal path As String)
        Using b As New Bitmap(4, 4)
            b.Save(path, Imaging.ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>The texts of the frame's status bar: remote users, then login.</summary>
    Friend Function status() As String()
        Return ui(Function() find(Of StatusBar)(master(), "sbStatus").Panels.Cast(Of StatusBarPanel).Take(2).Select(Function(p) p.Text).ToArray())
    End Function

    ''' <summary>A button of a page as the settings hold it.</summary>
    Friend Function cell(ByVal page As String, ByVal row As Integer, ByVal column As Integer) As clButtonInfo
        Dim p As New clPage(page)
        Return p(row, column)
    End Function

    Friend Function master() As MasterMDI
        Return ui(Function() Application.OpenForms.OfType(Of MasterMDI).FirstOrDefault())
    End Function

    Friend Function main() As mainform
        Return ui(Function() Application.OpenForms.OfType(Of mainform).FirstOrDefault())
    End Function

    ''' <summary>What the speech engines have said since the last call.</summary>
    Friend Function said() As String
        SyncLock speech
            Dim s As String = speech.ToString()
            speech.GetStringBuilder().Clear()
            Return s
        End SyncLock
    End Function
End Module

''' <summary>Passes console output on and keeps a copy of it for said().</summary>
Friend Class Echo
    Inherits IO.TextWriter

    Private ReadOnly original As IO.TextWriter

    Friend Sub New(ByVal console As IO.TextWriter)
        original = console
    End Sub

    Public Overrides ReadOnly Property Encoding() As Text.Encoding
        Get
            Return original.Encoding
        End Get
    End Property

    Public Overrides Sub Write(ByVal value As Char)
        SyncLock speech
            speech.Write(value)
        End SyncLock
        original.Write(value)
    End Sub
End Class

<CollectionDefinition("program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class

''' <summary>Keeps one running program for all the tests and ends it after them.</summary>
Public Class ProgramFixture
    Implements IDisposable

    Public Sub New()
        RunningProgram.start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        RunningProgram.stop()
    End Sub
End Class
