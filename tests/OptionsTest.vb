''' <summary>
''' Each test opens an options dialog through ctrlCommands with begin, because the call blocks while
''' the dialog is modal, then fills it in and confirms it. It then checks that the running program
''' applied the change, and that the change was saved, by reloading the configuration or by reading
''' the speech captured by said().
''' </summary>
<Collection("program")>
Public Class OptionsTest
    <Fact>
    Public Sub InputWindowOptionsAreSavedAndApplied()
        freshStart()
        begin(Sub() controller.ctrlCommands.showPageOptions())
        fillIn(Sub(f)
                   find(Of CheckBox)(f, "cbSpeakImmediate").Checked = False
                   find(Of CheckBox)(f, "cbReplaceSelection").Checked = True
                   find(Of CheckBox)(f, "cbWordWrap").Checked = False
               End Sub, "btnOK")
        ' The changes are applied after btnOK's click, which runs through begin without waiting,
        ' so the test polls until the typing area's WordWrap turns off.
        waitFor(Function() Not ui(Function() find(Of TextBox)(main(), "txtText").WordWrap))
        ui(Sub()
               ' Reloading first means the asserts read the values the dialog saved.
               Call New clConfig().reload()
               Dim go As New clGlobalOption
               Assert.Equal({False, True, False}, {go.SpeakOnClick, go.SpeechToTypingArea, go.WordWrap})
               ' With SpeakOnClick off, pressing the first Home button must leave the speech
               ' output, emptied by freshStart, still empty.
               pageButton(0, 0).PerformClick()
           End Sub)
        Assert.Equal("", said())
    End Sub

    <Fact>
    Public Sub GlobalOptionsRefuseAPortOutOfRangeAndSaveTheRest()
        freshStart()
        begin(Sub() controller.ctrlCommands.showGlobalOptions())
        ' 65536 is one past the highest port; closes:=False keeps the refused dialog off the
        ' answered list so it can be handed back to fillIn below.
        Dim dialog As Form = fillIn(Sub(f) find(Of TextBox)(f, "txtPort").Text = "65536", "btnOK", closes:=False)
        Assert.Equal("Invalid Port Number", answer(DialogResult.OK))
        fillIn(Sub(f)
                   find(Of TextBox)(f, "txtPort").Text = "55001"
                   find(Of CheckBox)(f, "chkEnforceVocabulary").Checked = True
                   find(Of CheckBox)(f, "chkAutoSpellCheck").Checked = True
                   find(Of CheckBox)(f, "chkCheckForUpdates").Checked = False
                   ' The dialog takes the text color from this label's ForeColor, which the typing
                   ' area shows once the options are applied.
                   find(Of Label)(f, "lblFont").ForeColor = Color.Blue
               End Sub, "btnOK", dialog)
        ' A changed port is reported in a further message box, which is answered before the color
        ' is checked.
        Assert.Equal("Port Change Information", answer(DialogResult.OK))
        waitFor(Function() ui(Function() find(Of TextBox)(main(), "txtText").ForeColor.ToArgb()) = Color.Blue.ToArgb())
        ui(Sub()
               Call New clConfig().reload()
               Dim go As New clGlobalOption
               Assert.Equal(55001, go.NetPort)
               Assert.Equal({True, True, False}, {go.ValidateText, go.AutoSpellCheck, go.CheckForNewVersion})
           End Sub)
    End Sub

    <Fact>
    Public Sub AnAbbreviationAddedForOneEngineIsPreviewedAndExpandedOnlyThere()
        freshStart()
        begin(Sub() controller.ctrlCommands.showAbbreviations())
        Dim dialog As Form = modal()
        ui(Sub()
               find(Of ComboBox)(dialog, "cbEngineType").Text = "SAPI"
               find(Of TextBox)(dialog, "txtAbbreviation").Text = "brb"
               find(Of RichTextBox)(dialog, "ieText").Text = "be right back"
               find(Of Button)(dialog, "btnPreview").PerformClick()
               find(Of Button)(dialog, "btnOk").PerformClick()
               Assert.Equal({"brb"}, find(Of ListBox)(dialog, "lstAbbreviation").Items.Cast(Of String))
               find(Of TextBox)(dialog, "txtAbbreviation").Text = "afk"
           End Sub)
        ' Changing the engine while the typed afk is unsaved opens a message box, so the change
        ' runs through begin and its handle is waited on once the box is answered.
        Dim choosing As IAsyncResult = begin(Sub() find(Of ComboBox)(dialog, "cbEngineType").Text = "SAPI4")
        ' No cancels the switch: the engine stays SAPI and afk is kept.
        Assert.Equal("Pending Changes Found", answer(DialogResult.No))
        choosing.AsyncWaitHandle.WaitOne()
        Assert.Equal({"SAPI", "afk"}, ui(Function() {find(Of ComboBox)(dialog, "cbEngineType").Text, find(Of TextBox)(dialog, "txtAbbreviation").Text}))
        choosing = begin(Sub() find(Of ComboBox)(dialog, "cbEngineType").Text = "SAPI4")
        ' Yes lets the switch to SAPI4 go through, so the next preview uses a SAPI4 voice.
        answer(DialogResult.Yes)
        choosing.AsyncWaitHandle.WaitOne()
        ui(Sub()
               find(Of RichTextBox)(dialog, "ieText").Text = "away"
               find(Of Button)(dialog, "btnPreview").PerformClick()
               find(Of Button)(dialog, "btnCancel").PerformClick()
               find(Of Button)(dialog, "btnExit").PerformClick()
           End Sub)
        ' Each preview spoke its text as typed, with a voice of the engine chosen in the dialog at
        ' that moment.
        Assert.Equal("SAPI: Stand-in Adult Female: be right back" & Environment.NewLine & "SAPI4: Stand-in Child: away" & Environment.NewLine, said())
        ui(Sub()
               ' freshStart left a SAPI voice current, so brb expands here, while after the change
               ' to a SAPI4 voice the same phrase is spoken as it is.
               controller.spCommands.speakPhrase("brb soon")
               controller.spCommands.changeVoice("SAPI4: Stand-in Child")
               controller.spCommands.speakPhrase("brb soon")
           End Sub)
        Assert.Equal("SAPI: Stand-in Adult Female: be right back soon" & Environment.NewLine & "SAPI4: Stand-in Child: brb soon" & Environment.NewLine, said())
    End Sub

    <Fact>
    Public Sub EnforcedVocabularyRefusesTextOutsideItsSentences()
        freshStart()
        begin(Sub() controller.ctrlCommands.showVocabulary())
        Dim dialog As Form = modal()
        ui(Sub()
               For Each category As String In {"subject", "verb"}
                   find(Of TextBox)(dialog, "txtNewCategory").Text = category
                   find(Of Button)(dialog, "btnCreateCategory").PerformClick()
               Next
               Dim tabs As TabControl = find(Of TabControl)(dialog, "tabSelection")
               tabs.SelectedIndex = 1
               For Each word As String() In {({"subject", "I"}), ({"subject", "you"}), ({"verb", "run"})}
                   find(Of ComboBox)(dialog, "cbWordsCategories").SelectedItem = word(0)
                   find(Of TextBox)(dialog, "txtAddWord").Text = word(1)
                   find(Of Button)(dialog, "btnAddWord").PerformClick()
               Next
               tabs.SelectedIndex = 2
               find(Of ComboBox)(dialog, "cbSentenceName").Text = "simple"
               For Each category As String In {"subject", "verb", "subject"}
                   find(Of ListBox)(dialog, "lbSentenceVocabularyCategories").SelectedItem = category
                   find(Of Button)(dialog, "btnSentenceAppend").PerformClick()
               Next
               ' subject, verb, subject were appended; removing index 2 drops the last one, so the
               ' saved sentence is subject then verb.
               find(Of ListBox)(dialog, "lbSentenceStructure").SelectedIndex = 2
               find(Of Button)(dialog, "btnSentenceDeleteWord").PerformClick()
               find(Of Button)(dialog, "btnSentenceSave").PerformClick()
               find(Of Button)(dialog, "btnOK").PerformClick()
           End Sub)
        ui(Sub()
               Dim go As New clGlobalOption
               go.ValidateText = True
               Dim text As TextBox = find(Of TextBox)(main(), "txtText")
               Dim report As Label = find(Of Label)(main(), "lblErrorReport")
               text.Text = "you run"
               find(Of Button)(main(), "btnSpeak").PerformClick()
               ' An extra word that fits no sentence is refused as it is typed: the text returns
               ' to you run and the error label says why.
               text.Text = "you run fast"
               Assert.Equal({"you run", "Invalid input - ignoring"}, {text.Text, report.Text})
               ' you alone is only the start of a sentence, so speaking it is refused and only you
               ' run reaches the speech output.
               text.Text = "you"
               find(Of Button)(main(), "btnSpeak").PerformClick()
               Assert.Equal("Cannot speak this sentence", report.Text)
               go.ValidateText = False
           End Sub)
        Assert.Equal("SAPI: Stand-in Adult Female: you run" & Environment.NewLine, said())
    End Sub
End Class
