''' <summary>The rules the jobs rest on, each group through the classes the program uses for it.</summary>
<Collection("program")>
Public Class RulesTest
    <Fact>
    Public Sub VocabularyAcceptsPartialInputButSpeaksOnlyWholeSentences()
        freshStart()
        ui(Sub()
               Dim subject As New clVocabularyCategory("subject")
               subject.addWord("I")
               subject.addWord("New York")
               Dim verb As New clVocabularyCategory("verb")
               verb.addWord("run")
               Dim sentence As New clVocabularySentence("simple")
               sentence.addCategory("subject")
               sentence.addCategory("verb")
               Assert.True(vocabularyValidator.checkComplete("i RUN."))
               Assert.True(vocabularyValidator.checkComplete("New York run"))
               Assert.False(vocabularyValidator.checkComplete("I run!?"))
               Assert.False(vocabularyValidator.checkComplete("I"))
               Assert.True(vocabularyValidator.checkIncomplete("I ru"))
               Assert.True(vocabularyValidator.checkIncomplete("I "))
               Assert.False(vocabularyValidator.checkIncomplete("I run now"))
               Assert.False(vocabularyValidator.checkIncomplete("Irun"))
           End Sub)
    End Sub

    <Fact>
    Public Sub AbbreviationsMatchWholeWordsLongestFirstWithCaseAndEngineRules()
        freshStart()
        ui(Sub()
               For Each entry As String() In {({"NY", "Default", "New York", "True"}), ({"btw", "Default", "by the way", "False"}),
                                              ({"New", "Default", "Old", "False"}), ({"New York", "Default", "the Big Apple", "False"}),
                                              ({"btw", "SAPI", "by-the-way", "False"})}
                   Dim ab As New clAbbreviation(entry(0), entry(1))
                   ab.longform = entry(2)
                   ab.caseSensitive = Boolean.Parse(entry(3))
                   ab.saveChanges()
               Next
               controller.spCommands.speakPhrase("(NY ny BTW btwx New York New")
               controller.spCommands.changeVoice("SAPI4: Stand-in Child")
               controller.spCommands.speakPhrase("BTW")
               controller.spCommands.speakPhrase("?!")
           End Sub)
        Assert.Equal("SAPI: Stand-in Adult Female: (New York ny by-the-way btwx the Big Apple Old" & Environment.NewLine &
                     "SAPI4: Stand-in Child: by the way" & Environment.NewLine & "SAPI4: Stand-in Child: ?!" & Environment.NewLine, said())
    End Sub

    <Fact>
    Public Sub SayLineSelectionAndToEndSpeakTheirPartOfTheText()
        freshStart()
        ui(Sub()
               Dim keys As New clPage("FUNCTION CONFIGURATION HOME - DO NOT EDIT")
               keys(1, 0).command = "Say Line"
               keys(1, 1).command = "Say Selection"
               keys(1, 2).command = "Say to End"
               controller.display.value = "first line" & vbCrLf & "second line"
               controller.display.setSelectionBounds(3, 0)
               controller.ctrlCommands.handleButton(keys.name, 1, 0)
               Assert.Equal(12, controller.display.selectionStart)
               controller.ctrlCommands.handleButton(keys.name, 1, 0)
               controller.display.setSelectionBounds(6, 4)
               controller.ctrlCommands.handleButton(keys.name, 1, 1)
               controller.ctrlCommands.handleButton(keys.name, 1, 2)
           End Sub)
        Dim voice As String = "SAPI: Stand-in Adult Female: "
        Dim n As String = Environment.NewLine
        Assert.Equal(voice & "first line" & n & voice & "second line" & n & voice & "line" & n & voice & "line" & vbCrLf & "second line" & n, said())
    End Sub

    <Fact>
    Public Sub ARemoteAddressNeedsAHostAndAPortFrom1To65535()
        freshStart()
        ui(Sub()
               Assert.True(util.isValidAddress("127.0.0.1"))
               Assert.True(util.isValidAddress("localhost 65535"))
               Assert.False(util.isValidAddress("127.0.0.1 0"))
               Assert.False(util.isValidAddress("127.0.0.1 65536"))
               Assert.False(util.isValidAddress(" 55000"))
               Assert.False(util.isValidAddress("127.0.0.1 "))
               Assert.Equal("127.0.0.1:55000", util.getEndpointFromString("127.0.0.1").ToString())
           End Sub)
    End Sub

    <Fact>
    Public Sub ACancelledLoginKeepsTheProtectedPageClosed()
        freshStart()
        ui(Sub()
               Dim go As New clGlobalOption
               go.Password = "pw"
               Dim p As New clPage("Secret")
               p.requireLogin = True
           End Sub)
        begin(Sub() controller.ctrlCommands.switchPage("Secret"))
        answer(DialogResult.Cancel)
        ui(Sub() controller.ctrlCommands.goBack())
        Assert.Equal({"Home", "Logged Out"}, {ui(Function() main().Text), status()(1)})
    End Sub

    <Fact>
    Public Sub AFileThatIsNotAnExportIsNeitherAPageNorAConfiguration()
        Dim file As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(file, "not xml")
        Dim importer As New clExportImport
        Assert.False(importer.isPageType(file))
        Assert.False(importer.isConfigType(file))
    End Sub
End Class
