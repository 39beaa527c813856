' Drives an IBM ViaVoice ECI engine through its native DLL behind iVoice, holding one engine
' handle from eciNew for the life of the object. Voices are fixed presets numbered 1 to 8 in
' voiceName. Choosing one copies that preset into voice slot 0, and volume reads and writes slot
' 0, so slot 0 holds the active voice. Text is queued with eciAddText and starts playing only when
' eciSynthesize is called.
Option Strict On
Option Explicit On

Public Class clViaVoice
    Implements iVoice

    Private Declare Function eciSpeakText Lib "\program files\viavoicetts\ibmeci.dll" (ByVal txt As String, ByVal annotations As Boolean) As Boolean
    Private Declare Function eciNew Lib "\program files\viavoicetts\ibmeci.dll" () As Integer
    Private Declare Function eciAddText Lib "\program files\viavoicetts\ibmeci.dll" (ByVal Heci As Integer, ByVal text As String) As Boolean
    Private Declare Function eciStop Lib "\program files\viavoicetts\ibmeci.dll" (ByVal Heci As Integer) As Boolean
    Private Declare Function eciSynthesize Lib "\program files\viavoicetts\ibmeci.dll" (ByVal Heci As Integer) As Boolean
    Private Declare Function eciSetParam Lib "\program files\viavoicetts\ibmeci.dll" (ByVal Heci As Integer, ByVal eciParameter As ECIParam, ByVal value As Integer) As Integer
    Private Declare Function eciCopyVoice Lib "\program files\viavoicetts\ibmeci.dll" (ByVal Heci As Integer, ByVal voiceFrom As Integer, ByVal voiceTo As Integer) As Boolean
    Private Declare Function eciGetVoiceParam Lib "\program files\viavoicetts\ibmeci.dll" (ByVal Heci As Integer, ByVal voiceNumber As Integer, ByVal voiceParam As ECIVoiceParam) As Integer
    Private Declare Function eciSetVoiceParam Lib "\program files\viavoicetts\ibmeci.dll" (ByVal Heci As Integer, ByVal voiceNumber As Integer, ByVal voiceParam As ECIVoiceParam, ByVal value As Integer) As Integer

    ''' <summary>
    ''' Handle returned by eciNew; each engine call made here passes it.
    ''' </summary>
    Private ecihandle As Integer
    Private sbPending As String
    Private config As clConfig
    Private voiceIndex As Integer = 1

    ''' <summary>
    ''' Members take the implicit values 0 upward in declaration order, and eciSetParam passes them
    ''' straight to the DLL, so reordering or inserting members changes which parameter is set.
    ''' </summary>
    Private Enum ECIParam
        eciSynthMode
        eciInputType
        eciTextMode
        eciDictionary
        eciSampleRate
        eciWantPhonemeIndices
        eciRealWorldUnits
        eciLanguageDialect
        eciNumberMode
        eciPhrasePrediction
        eciNumParams
    End Enum
    ''' <summary>
    ''' Also numbered implicitly from 0; eciVolume is the value eciGetVoiceParam and
    ''' eciSetVoiceParam receive.
    ''' </summary>
    Private Enum ECIVoiceParam
        eciGender
        eciHeadSize
        eciPitchBaseline
        eciPitchFluctuation
        eciRougness
        eciBreathiness
        eciSpeed
        eciVolume
        eciNumVoiceParams
    End Enum

    Public Property voice() As String Implements iVoice.voice
        Get
            Return voiceName(voiceIndex)
        End Get
        Set(ByVal Value As String)
            Dim i As Integer
            ' Index 0 is never tested, so only the eight named presets can be chosen; an unknown
            ' name leaves the current voice unchanged.
            For i = 1 To voiceName.GetUpperBound(0)
                If Value = voiceName(i) Then
                    Me.voiceIndex = i
                    eciCopyVoice(Me.ecihandle, Me.voiceIndex, 0)
                End If
            Next i
        End Set
    End Property

    ''' <summary>
    ''' Position in this array is the preset number passed to eciCopyVoice; getVoiceList and the
    ''' voice setter skip element 0.
    ''' </summary>
    Private voiceName() As String = {"Internal Error", "Male Voice 1", "Female Voice 1", "Child Voice", "Male Voice 2", "Male Voice 3", "Female Voice 2", "Older Female Voice", "Older Male Voice"}
    Public Property volume() As Integer Implements iVoice.volume
        Get
            Return eciGetVoiceParam(ecihandle, 0, ECIVoiceParam.eciVolume)
        End Get
        Set(ByVal Value As Integer)
            eciSetVoiceParam(ecihandle, 0, ECIVoiceParam.eciVolume, Value)
        End Set
    End Property

    Public ReadOnly Property engineType() As String Implements iVoice.engineType
        Get
            Return "ViaVoice"
        End Get
    End Property

    Public Sub New()
        MyBase.New()

        ecihandle = eciNew() 'returns as an integer the handle of the DLL created
        voice = voiceName(0)

        eciSetParam(ecihandle, ECIParam.eciInputType, 1)
        config = New clConfig
    End Sub

    Public Function makeSafe(ByVal txt As String) As String Implements iVoice.makeSafe
        ' User text loses its backticks so it cannot form the backtick sequences that
        ' speakSpelling adds itself.
        Return txt.Replace("`", "'")
    End Function

    Public Sub speakraw(ByVal txt As String) Implements iVoice.speakraw
        eciAddText(ecihandle, txt)
        eciSynthesize(ecihandle)
    End Sub

    Public Sub speakSpelling(ByVal txt As String) Implements iVoice.speakSpelling
        ' The text mode parameter is changed only for the spelling pass and set back to 0 after
        ' synthesis.
        eciSetParam(ecihandle, ECIParam.eciTextMode, 2)
        Dim i As Integer = 0
        Dim ch As Char
        ' The counter i tracks letters since the last space. Each letter is preceded by one
        ' annotation, a space adds a longer one and resets i, and every third letter adds one
        ' more. For "abcd e", the extra one follows c, and counting restarts at d and again at e.
        For Each ch In txt
            i = i + 1
            If ch = " "c Then
                i = 0
                eciAddText(ecihandle, "`p1200")
            Else
                eciAddText(ecihandle, "`p400")
                eciAddText(ecihandle, CStr(ch))
                If i = 3 Then
                    i = 0
                    eciAddText(ecihandle, "`p400")
                End If
            End If
        Next
        eciSynthesize(ecihandle)
        eciSetParam(ecihandle, ECIParam.eciTextMode, 0)
    End Sub

    Public Function getVoiceList() As System.String() Implements iVoice.getVoiceList
        Dim voicelist As System.Collections.ArrayList = New System.Collections.ArrayList
        Dim i As Integer
        For i = 1 To voiceName.GetUpperBound(0)
            voicelist.Add(voiceName(i))
        Next
        Return CType(voicelist.ToArray(GetType(String)), String())
    End Function

    Public Sub stopTalking() Implements iVoice.stopTalking
        eciStop(ecihandle)
    End Sub

End Class
