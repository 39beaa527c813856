' Stand-in for SpeechLib, the SAPI 5 speech engine, which is not on this machine. It holds only the
' members clSAPI calls. Speak writes the text it is given as one line on standard output, prefixed
' with the engine and the current voice, so a run shows what would be heard.
Namespace SpeechLib

    Public Enum SpeechVoiceSpeakFlags
        SVSFDefault = 0
        SVSFlagsAsync = 1
        SVSFIsXML = 8
    End Enum

    Public Enum SpeechRunState
        SRSEDone = 1
        SRSEIsSpeaking = 2
    End Enum

    Public Interface ISpeechObjectToken
        Function GetDescription(ByVal locale As Integer) As String
        Function GetAttribute(ByVal attributeName As String) As String
    End Interface

    Public Interface ISpeechObjectTokens
        ReadOnly Property Count() As Integer
        Function GetEnumerator() As IEnumerator
    End Interface

    Public Class SpObjectToken
        Implements ISpeechObjectToken

        Private ReadOnly name As String

        Friend Sub New(ByVal voiceName As String)
            name = voiceName
        End Sub

        Public Function GetDescription(ByVal locale As Integer) As String Implements ISpeechObjectToken.GetDescription
            Return name
        End Function

        Public Function GetAttribute(ByVal attributeName As String) As String Implements ISpeechObjectToken.GetAttribute
            If attributeName = "Name" Then Return name
            Return ""
        End Function
    End Class

    Friend Class SpObjectTokens
        Implements ISpeechObjectTokens

        Private ReadOnly tokens As ArrayList

        Friend Sub New(ByVal list As ArrayList)
            tokens = list
        End Sub

        Public ReadOnly Property Count() As Integer Implements ISpeechObjectTokens.Count
            Get
                Return tokens.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements ISpeechObjectTokens.GetEnumerator
            Return tokens.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' Streams are numbered from 1 as they are queued. With no sound device an asynchronous stream
    ''' stays the one being spoken until Skip ends it; a synchronous one ends when Speak returns.
    ''' </summary>
    Public Class SpeechVoiceStatus
        Friend finished As Integer
        Friend queued As Integer

        Public ReadOnly Property RunningState() As SpeechRunState
            Get
                If finished >= queued Then Return SpeechRunState.SRSEDone
                Return SpeechRunState.SRSEIsSpeaking
            End Get
        End Property

        Public ReadOnly Property CurrentStreamNumber() As Integer
            Get
                Return Math.Min(finished + 1, queued)
            End Get
        End Property

        Public ReadOnly Property LastStreamNumberQueued() As Integer
            Get
                Return queued
            End Get
        End Property
    End Class

    Public Class SpVoice
        Private ReadOnly voices As New ArrayList
        Private ReadOnly state As New SpeechVoiceStatus

        Public Sub New()
            ' Two fixed voices stand in for the installed voices that SAPI would enumerate.
            voices.Add(New SpObjectToken("Stand-in Adult Female"))
            voices.Add(New SpObjectToken("Stand-in Adult Male"))
            Voice = CType(voices(0), SpObjectToken)
            Volume = 100
        End Sub

        Public Property Voice() As SpObjectToken

        Public Property Volume() As Integer

        Public ReadOnly Property Status() As SpeechVoiceStatus
            Get
                Return state
            End Get
        End Property

        Public Function GetVoices() As ISpeechObjectTokens
            Return New SpObjectTokens(voices)
        End Function

        Public Function Speak(ByVal text As String, ByVal flags As SpeechVoiceSpeakFlags) As Integer
            state.queued += 1
            If (flags And SpeechVoiceSpeakFlags.SVSFlagsAsync) = 0 Then state.finished = state.queued
            If text <> "" Then say(text)
            Return state.queued
        End Function

        ''' <summary>
        ''' The type and numItems arguments are ignored: any call ends the whole current
        ''' asynchronous stream and returns 0, whereas SAPI skips the given number of sentences and
        ''' returns how many it skipped.
        ''' </summary>
        Public Function Skip(ByVal type As String, ByVal numItems As Integer) As Integer
            If state.finished < state.queued Then
                state.finished += 1
                say("[stopped]")
            End If
            Return 0
        End Function

        ''' <summary>
        ''' Returns at once whatever msTimeout is, whereas SAPI blocks until speech ends or the
        ''' timeout passes.
        ''' </summary>
        Public Function WaitUntilDone(ByVal msTimeout As Integer) As Boolean
            Return state.RunningState = SpeechRunState.SRSEDone
        End Function

        Private Sub say(ByVal text As String)
            Console.WriteLine("SAPI: " & Voice.GetDescription(0) & ": " & text)
        End Sub
    End Class

    Public Class SpVoiceClass
        Inherits SpVoice
    End Class

End Namespace
