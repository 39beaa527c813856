<Collection("program")>
Public Class SpeakingTest
    <Fact>
    Public Sub SpeakButtonSpeaksTheTypedTextWithAbbreviationsExpanded()
        freshStart()
        ui(Sub()
               Dim ab As New clAbbreviation("asap", "Default")
               ab.longform = "as soon as possible"
               ab.saveChanges()
               find(Of TextBox)(main(), "txtText").Text = "come asap"
               find(Of Button)(main(), "btnSpeak").PerformClick()
           End Sub)
        Assert.Contains("SAPI: Stand-in Adult Female: come as soon as possible", said())
    End Sub

    <Fact>
    Public Sub StopTalkingStopsTheEngineAndBreakTextPutsSentencesOnLines()
        freshStart()
        ui(Sub()
               find(Of TextBox)(main(), "txtText").Text = "One.  Two."
               find(Of Button)(main(), "btnSpeak").PerformClick()
               find(Of Button)(main(), "btnStop").PerformClick()
               find(Of Button)(main(), "btnBreak").PerformClick()
           End Sub)
        Assert.EndsWith("SAPI: Stand-in Adult Female: [stopped]" & Environment.NewLine, said())
        Assert.Equal("One." & vbCrLf & "Two.", controller.display.value)
    End Sub

    <Fact>
    Public Sub GridButtonsAndFunctionKeysRunTheirCommands()
        freshStart()
        ui(Sub()
               Dim home As New clPage("Home")
               home(0, 0).speech = "good morning"
               Dim keys As New clPage("FUNCTION CONFIGURATION HOME - DO NOT EDIT")
               keys(1, 2).command = "Speak (Spell)"
               keys(1, 2).speech = "abc"
               Dim go As New clGlobalOption
               go.SpeechToTypingArea = True
               pageButton(0, 0).PerformClick()
               pageButton(-1, 2).PerformClick()
           End Sub)
        Assert.Equal("SAPI: Stand-in Adult Female: good morning" & Environment.NewLine & "SAPI: Stand-in Adult Female: <SPELL>abc</SPELL>" & Environment.NewLine, said())
        Assert.Equal("abc", controller.display.value)
    End Sub

    <Fact>
    Public Sub ChoosingAVoiceOfTheOtherEngineIsKeptForTheNextStart()
        freshStart()
        ui(Sub()
               find(Of ComboBox)(main(), "cbVoices").SelectedItem = "SAPI4: Stand-in Elder"
               controller.spCommands.setVolume(40)
               controller.spCommands.speakPhrase("hi")
               Assert.Equal(40, controller.spCommands.getVolume())
               Dim c As New clConfig
               c.reload()
               Assert.Equal("SAPI4: Stand-in Elder", New clGlobalOption().DefaultVoice)
           End Sub)
        Assert.Equal("SAPI4: Stand-in Elder: hi" & Environment.NewLine, said())
    End Sub

    <Fact>
    Public Sub SpellCheckOffersCorrectionsAndSpeakSpellingSpellsTheText()
        freshStart()
        ui(Sub() find(Of TextBox)(main(), "txtText").Text = "helo wrld")
        begin(Sub() controller.ctrlCommands.spellCheck())
        choose("hello")
        choose("world")
        Assert.Equal("Spell Check", answer(DialogResult.OK))
        waitFor(Function() ui(Function() find(Of TextBox)(main(), "txtText").Text) = "hello world")
        ui(Sub() controller.ctrlCommands.speakSpell())
        Assert.Equal("SAPI: Stand-in Adult Female: <SPELL>hello world</SPELL>" & Environment.NewLine, said())
    End Sub

    Private Sub choose(ByVal word As String)
        Dim dialog As Form = modal()
        ui(Sub() dialog.Controls.OfType(Of ListBox).Single().SelectedItem = word)
        answer(DialogResult.OK)
    End Sub
End Class
