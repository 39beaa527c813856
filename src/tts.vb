' Owns every speech engine that starts up and routes speaking, volume and stopping to the one
' currently selected. Voices across engines are named as "engine: voice". That is the form
' getVoiceList returns, voiceExists compares against and the voice setter splits to pick both
' engine and voice. speak expands user abbreviations before handing text to the engine, applying
' the engine's makeSafe to the unexpanded pieces only.
Option Strict On
Option Explicit On

Imports System.Text.RegularExpressions
Imports System.Text


Public Class tts
    ''' <summary>
    ''' Engine wrappers in construction order: SAPI, ViaVoice, then SAPI4; an engine whose
    ''' constructor throws is left out.
    ''' </summary>
    Private engines As New System.Collections.ArrayList
    Private speech As iVoice
    Private config As clConfig
    Private [global] As clGlobalOption = New clGlobalOption()

    ''' <summary>
    ''' On first use the current voice is saved as the default; a saved default is applied only if
    ''' some engine still lists it.
    ''' </summary>
    Public Sub setDefaultVoice()
        If [global].DefaultVoice = "" Then
            [global].DefaultVoice = Me.voice
            [global].saveChanges()
        End If
        If Me.voiceExists([global].DefaultVoice) Then
            Me.voice = [global].DefaultVoice
        End If
    End Sub

    Public Property voice() As String
        Get
            Return speech.engineType & ": " & speech.voice
        End Get
        Set(ByVal Value As String)
            ' Example: "SAPI4: Foo Bar" gives split = 6, strEngine = "SAPI4" and strVoice = "Foo
            ' Bar"; only the first ": " divides, so a voice name may itself contain one.
            Dim split As Integer = InStr(Value, ": ")
            Dim strEngine As String = Left(Value, split - 1)
            Dim strVoice As String = Mid(Value, split + 2)
            speech = getEngine(strEngine)
            speech.voice = strVoice

        End Set
    End Property

    Public Property volume() As Integer
        Get
            Return speech.volume
        End Get
        Set(ByVal value As Integer)
            speech.volume = value
        End Set
    End Property

    Public Property engine() As String
        Get
            Return speech.engineType
        End Get
        Set(ByVal value As String)
            speech = getEngine(value)
        End Set
    End Property

    Public Sub New(ByVal cfg As clConfig)
        MyBase.New()
        Dim e As Exception
        Try
            engines.Add(New clSAPI)
        Catch e
        End Try
        Try
            engines.Add(New clViaVoice)
        Catch e
        End Try
        Try
            engines.Add(New clSAPI4)
        Catch e
        End Try

        If engines.Count = 0 Then
            MessageBox.Show("Could not initialize any voices.  Consider installing SAPI 5.", "Initialization Error", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
            Application.ExitThread()
        End If

        ' The first engine that started becomes the current one until a voice or engine is set.
        speech = CType(engines.Item(0), iVoice)
        config = cfg
    End Sub

    Public Sub speak(ByVal txt As String)
        speech.speakraw(abbreviationExpansion(txt))
    End Sub

    Public Sub speakraw(ByVal txt As String)
        speech.speakraw(txt)
    End Sub

    Public Sub speakSpell(ByVal txt As String)
        speech.speakSpelling(txt)
    End Sub

    Public Function getVoiceList() As String()
        Dim voices As System.Collections.ArrayList = New System.Collections.ArrayList
        Dim tts As iVoice
        Dim voice As String
        Dim i As Integer
        For i = 0 To engines.Count - 1
            tts = CType(engines.Item(i), iVoice)
            For Each voice In tts.getVoiceList
                voices.Add(tts.engineType & ": " & voice)
            Next
        Next
        Dim output() As String
        output = CType(voices.ToArray(GetType(String)), String())
        ' Sorting runs on the prefixed names, so voices group by engine type.
        Array.Sort(output)
        Return output
    End Function

    Public Function getEngines() As String()
        Dim strEngines As System.Collections.ArrayList = New System.Collections.ArrayList
        Dim tts As iVoice
        For Each tts In engines
            strEngines.Add(tts.engineType)
        Next
        Return CType(strEngines.ToArray(GetType(String)), String())
    End Function

    Public Sub stopTalking()
        speech.stopTalking()
    End Sub

    ''' <summary>
    ''' Matches against the full "engine: voice" form.
    ''' </summary>
    Private Function voiceExists(ByVal sVoice As String) As Boolean
        Dim voiceList() As String = Me.getVoiceList
        Dim voiceitem As String
        For Each voiceitem In voiceList
            If voiceitem = sVoice Then
                voiceList = Nothing
                voiceitem = Nothing
                Return True
            End If
        Next
        voiceList = Nothing
        voiceitem = Nothing
        Return False
    End Function

    Private Function getEngine(ByVal engineDescription As String) As iVoice
        Dim i As Integer
        Dim candidate As iVoice
        For i = 0 To engines.Count - 1
            candidate = CType(engines.Item(i), iVoice)
            If candidate.engineType = engineDescription Then Return candidate
        Next
        Return Nothing
    End Function

    Private Function abbreviationExpansion(ByVal strIn As String) As String
        Dim htCaseSensitiveAbbreviations As Hashtable = getAbbreviationHash(True)
        Dim htCaseInsensitiveAbbreviations As Hashtable = getAbbreviationHash(False)
        Dim i As Integer, j As Integer
        Dim word As String
        Dim sb As New System.Text.StringBuilder
        Dim mc As MatchCollection
        ' Each pair of word boundaries marks a span, and from each boundary the longest span to a
        ' later boundary that is a key wins, so multi-word abbreviations beat their parts. Example
        ' "5 kg.": boundaries fall at 0, 1, 2 and 4; from 2 the span "kg" can match, and i moves
        ' on to 3, which appends the trailing ".".
        mc = System.Text.RegularExpressions.Regex.Matches(strIn, "\b")
        ' mc will include whitespace and punctuation. Text before the first boundary, or all of
        ' it when there is none, passes through unexpanded.
        If mc.Count = 0 Then Return speech.makeSafe(strIn)
        sb.Append(speech.makeSafe(Left(strIn, mc(0).Index)))
        For i = 0 To mc.Count - 1
            If i < mc.Count - 1 Then
                For j = mc.Count - 1 To i + 1 Step -1
                    word = Mid(strIn, mc(i).Index + 1, mc(j).Index - mc(i).Index)
                    ' Case-sensitive keys are tried before case-insensitive ones for the same
                    ' span, and expansions are appended without makeSafe.
                    If htCaseSensitiveAbbreviations.ContainsKey(word) Then
                        sb.Append(CType(htCaseSensitiveAbbreviations.Item(word), String))
                        ' Setting i to j - 1 lets Next advance to boundary j, resuming right after
                        ' the matched span.
                        i = j - 1
                        GoTo nextWord
                    End If
                    If htCaseInsensitiveAbbreviations.ContainsKey(LCase(word)) Then
                        sb.Append(CType(htCaseInsensitiveAbbreviations.Item(LCase(word)), String))
                        i = j - 1
                        GoTo nextWord
                    End If
                Next
                sb.Append(speech.makeSafe(Mid(strIn, mc(i).Index + 1, mc(i + 1).Index - mc(i).Index)))

            Else
                sb.Append(speech.makeSafe(Mid(strIn, mc(i).Index + 1)))
            End If
nextWord:
        Next
        Return sb.ToString
    End Function

    Private Function getAbbreviationHash(ByVal caseSensitive As Boolean) As Hashtable
        Dim htAbbreviations As New Hashtable
        ' Engine-specific abbreviations load after the "Default" set, so they override a Default
        ' entry with the same key.
        addToAbbreviationHash(caseSensitive, htAbbreviations, "Default")
        addToAbbreviationHash(caseSensitive, htAbbreviations, speech.engineType)
        Return htAbbreviations
    End Function

    Private Sub addToAbbreviationHash(ByVal caseSensitive As Boolean, ByVal hash As Hashtable, ByVal engine As String)
        Dim ab As clAbbreviation
        Dim s As String
        Dim abbrevKey As String
        For Each s In clAbbreviation.abbreviations(engine)
            ab = New clAbbreviation(s, engine)
            ' Each abbreviation goes only into the table for its own case rule.
            If ab.caseSensitive <> caseSensitive Then Continue For
            ' Case-insensitive keys are lowercased here, matching the LCase(word) lookups in
            ' abbreviationExpansion; removing an existing key first lets a later entry replace it
            ' instead of making Add throw.
            If caseSensitive Then abbrevKey = s Else abbrevKey = LCase(s)
            If hash.ContainsKey(abbrevKey) Then hash.Remove(abbrevKey)
            hash.Add(abbrevKey, ab.longform)
        Next
    End Sub
End Class
