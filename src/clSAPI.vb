Option Strict On
Option Explicit On

Imports SpeechLib
Imports System.Text.RegularExpressions
Imports System.Text

Public Class clSAPI
    Implements iVoice

    ''' <summary>
    ''' With SVSFIsXML, spoken text is parsed as SAPI XML markup, which is why makeSafe strips angle
    ''' brackets. With SVSFlagsAsync, Speak returns before the speech ends.
    ''' </summary>
    Private SpFlags As SpeechVoiceSpeakFlags = SpeechVoiceSpeakFlags.SVSFIsXML Or SpeechVoiceSpeakFlags.SVSFlagsAsync
    Private speech As SpVoice = New SpVoiceClass
    Dim config As clConfig

    Public Property voice() As String Implements iVoice.voice
        Get
            Return speech.Voice.GetDescription(0)
        End Get
        Set(ByVal Value As String)
            Dim myVoice As ISpeechObjectToken
            Dim enm As IEnumerator

            Dim voices As ISpeechObjectTokens
            voices = speech.GetVoices()
            enm = voices.GetEnumerator()

            While (enm.MoveNext())
                myVoice = CType(enm.Current, ISpeechObjectToken)
                ' Both the description and the Name attribute are accepted. The loop does not stop
                ' early, so a later matching token wins, and an unknown name leaves the voice
                ' unchanged.
                If myVoice.GetDescription(0) = Value Then
                    speech.Voice = CType(myVoice, SpObjectToken)
                End If
                If myVoice.GetAttribute("Name") = Value Then
                    speech.Voice = CType(myVoice, SpObjectToken)
                End If
            End While
        End Set
    End Property

    Public ReadOnly Property engineType() As String Implements iVoice.engineType
        Get
            Return "SAPI"
        End Get
    End Property

    Public Property volume() As Integer Implements iVoice.volume
        Get
            Return speech.Volume
        End Get
        Set(ByVal Value As Integer)
            speech.Volume = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        ' Speaking an empty string makes the engine work during construction, so a failure throws
        ' here, inside tts's per-engine Try.
        speech.Speak("", SpeechVoiceSpeakFlags.SVSFDefault)
        config = New clConfig()
    End Sub

    Public Function makeSafe(ByVal txt As String) As String Implements iVoice.makeSafe
        ' This stops user text from being read as XML tags under SVSFIsXML.
        Return txt.Replace("<", "").Replace(">", "")
    End Function

    Public Sub speakraw(ByVal txt As String) Implements iVoice.speakraw
        speech.Speak(txt, SpFlags)
    End Sub

    Public Sub speakSpelling(ByVal txt As String) Implements iVoice.speakSpelling
        txt = "<SPELL>" & txt & "</SPELL>"
        speech.Speak(txt, SpFlags)
    End Sub

    Public Function getVoiceList() As System.String() Implements iVoice.getVoiceList
        Dim myVoice As ISpeechObjectToken
        Dim enm As IEnumerator
        Dim voices As ISpeechObjectTokens
        Dim voicelist() As String
        Dim i As Integer
        voices = speech.GetVoices()
        enm = voices.GetEnumerator()
        ReDim voicelist(voices.Count - 1)
        i = 0
        While (enm.MoveNext())
            myVoice = CType(enm.Current, ISpeechObjectToken)
            voicelist(i) = myVoice.GetDescription(0)
            ' This falls back to Name when the description is empty. The setter also matches Name,
            ' so every listed entry can be selected again.
            If voicelist(i) = "" Then voicelist(i) = myVoice.GetAttribute("Name")
            i = i + 1
        End While
        Return voicelist
    End Function

    Public Sub stopTalking() Implements iVoice.stopTalking
        ' If nothing is being spoken, there is nothing to skip.
        If speech.Status.RunningState = SpeechRunState.SRSEDone Then
            Return
        End If
        ' Skip only acts on the stream currently playing. The loop repeats it until every queued
        ' asynchronous stream has been passed, and WaitUntilDone(0) polls without blocking.
        speech.Skip("SENTENCE", 999999999)
        While (speech.Status.CurrentStreamNumber < speech.Status.LastStreamNumberQueued)
            speech.WaitUntilDone(0)
            speech.Skip("SENTENCE", 999999999)
        End While
    End Sub

    Private Function expand(ByVal txt As String) As String
        txt = expandAbbreviations(txt)
        Return txt
    End Function

    Private Function expandAbbreviations(ByVal txt As String) As String
        Dim abbrev As userConfig.abbreviationRow
        'given:
        ' expandAbbreviations: 
        '   An abbrev is "substitute to be replaced" or just "replacee".
        '   In txt, every occurance of a replacee is replaced by its substitute.

        For Each abbrev In clConfig.dsConfig.abbreviation.Rows
            txt = expandUnit(txt, abbrev.shortform, abbrev.longform, abbrev.caseSensitive)
        Next

        Return txt
    End Function

    Private Function expandUnit(ByVal txt As String, ByVal src As String, ByVal dst As String, ByVal caseSensitive As Boolean) As String

        'find each occurence of src in txt and replace it with dst.

        'given
        '   expandUnit: if caseSensitive is set, then only exact matches of src are expanded to dst
        '       Otherwise, "G" or "g" or whatever will be expanded to whatever dst is.  
        'objective  safety: does not allow matches on substrings; there must be a word boundary on both sides
        'of the src word
        'method:
        '   find thing to be replaced (src): if caseSensitive is not set, then convert both src and txt to lower case 
        '   so that all chars match.  once you have found the substring to replace, delete it, 
        '   and insert your destination string in its place.

        Dim sb As New StringBuilder(txt)
        Dim i As Integer
        Dim mc As MatchCollection
        Dim r As Regex
        Dim lTargetString As String

        ' When matching is case-insensitive, the lowered copy is used only to find positions. The
        ' edits go into the original text, so casing elsewhere is kept.
        If Not caseSensitive Then
            src = LCase(src)
            lTargetString = LCase(txt)
        Else
            lTargetString = txt
        End If
        ' The \b on both sides limits matches to whole words: "g" matches in "5 g" but not in
        ' "go". src is escaped, so a "." or "+" in it matches only itself.
        r = New Regex("\b" & Regex.Escape(src) & "\b")
        mc = r.Matches(lTargetString)
        ' Matches are replaced from last to first, so edits never shift the indexes of matches not
        ' yet handled. With "a b a" and "a" mapped to "xyz", the match at 4 is replaced before the
        ' one at 0.
        For i = mc.Count - 1 To 0 Step -1
            sb = sb.Remove(mc.Item(i).Index, mc.Item(i).Length)
            sb = sb.Insert(mc.Item(i).Index, dst)
        Next
        Return sb.ToString

    End Function

End Class
