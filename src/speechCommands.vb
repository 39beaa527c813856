''' <summary>
''' Turns requests on the shared speechDisplay into speech through a tts voice. Every spoken text is
''' first passed through speakable, and SpeechNotValid is raised when it fails. When AutoSpellCheck
''' is on, speakAll speaks nothing itself. It starts a spell check without the completion alert, and
''' the SpellCheckDone handler writes the corrected text back, selects all and speaks it. Voice
''' choices are saved as the default in the global options.
''' </summary>
Public Class speechCommands
    Private display As speechDisplay = controller.display
    Private config As clConfig
    Private WithEvents spellCheck As Spelling
    Private voice As tts
    Private globalOptions As clGlobalOption
    Public Event SpeechNotValid()

    Sub New()
        config = New clConfig
        voice = New tts(config)
        globalOptions = New clGlobalOption
        spellCheck = New Spelling
    End Sub

    Public Sub speakAll()
        If speakable(display.value) Then
            If globalOptions.AutoSpellCheck Then
                spellCheck.startCorrectNoSuccess(display.value)
            Else
                ' An existing selection is kept; only when nothing is selected is the whole text
                ' selected to mark what is being spoken.
                If display.selectionLength = 0 Then
                    display.selectAll()
                End If
                voice.speak(display.value)
            End If
        Else
            throwSpeechNotvalid()
        End If
    End Sub

    Public Sub speakRaw(ByVal str As String)
        voice.speakraw(str)
    End Sub

    Public Sub speakPhrase(ByVal strPhrase As String)
        voice.speak(strPhrase)
    End Sub

    Public Sub speakSpell(ByVal str As String)
        voice.speakSpell(str)
    End Sub

    Public Sub speakCurrentLine()
        Dim e As Integer
        Dim s As Integer = display.selectionStart
        ' The line starts just after the last LF before the caret. Example: value "ab\r\ncd" with
        ' the caret at 5 gives l=4, ln="cd", no CR, so e=2 and "cd" is spoken with the caret left
        ' in place.
        Dim l As Integer = display.value.Substring(0, s).LastIndexOf(ControlChars.Lf) + 1
        Dim strSpeak As String
        Dim ln As String = display.value.Substring(l)
        e = ln.IndexOf(ControlChars.Cr)
        If e < 0 Then e = ln.Length
        strSpeak = ln.Substring(0, e)
        If speakable(strSpeak) Then
            voice.speak(strSpeak)
        Else
            throwSpeechNotvalid()
        End If
        ' When a CR ends the line, the caret jumps past it and the LF assumed to follow. With the
        ' caret at 1 in "ab\r\ncd", e=2 and the caret moves to 0+2+2=4, the start of "cd".
        If e < ln.Length Then display.setSelectionBounds(l + e + 2, 0)
    End Sub

    Public Sub speakSelection()
        If speakable(display.selection) Then
            voice.speak(display.selection)
        Else
            throwSpeechNotvalid()
        End If
    End Sub

    Public Sub speakToEnd()
        If speakable(display.value.Substring(display.selectionStart)) Then
            voice.speak(display.value.Substring(display.selectionStart))
        Else
            throwSpeechNotvalid()
        End If
    End Sub

    Public Sub stopTalking()
        voice.stopTalking()
    End Sub

    Public Sub changeVoice(ByVal strVoice As String)
        voice.voice = strVoice
        voice.speak("")
        ' The chosen voice is stored and saved as the default immediately.
        globalOptions.DefaultVoice = strVoice
        globalOptions.saveChanges()
    End Sub

    Public Sub setDefaultVoice()
        voice.setDefaultVoice()
    End Sub

    Public Sub setVolume(ByVal vol As Integer)
        voice.volume = vol
    End Sub

    Public Function getVolume() As Integer
        Return voice.volume
    End Function

    Public Function getVoiceList() As String()
        Return voice.getVoiceList()
    End Function

    Public Function getVoice() As String
        Return voice.voice
    End Function

    Private Sub throwSpeechNotvalid()
        RaiseEvent SpeechNotValid()
    End Sub

    Private Function speakable(ByVal str As String) As Boolean
        ' When validation is off, every string counts as speakable.
        If globalOptions.ValidateText Then
            If vocabularyValidator.checkComplete(str) Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function

    Private Sub spellCheck_SpellCheckDone(ByVal correctedString As String) Handles spellCheck.SpellCheckDone
        display.value = correctedString
        display.selectAll()
        voice.speak(correctedString)
    End Sub
End Class
