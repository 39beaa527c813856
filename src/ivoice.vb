''' <summary>
''' Common contract for every speech engine wrapper, so tts can switch engines and list voices
''' uniformly.
''' </summary>
Public Interface iVoice
    Property voice() As String
    ReadOnly Property engineType() As String
    Property volume() As Integer
    Function makeSafe(ByVal txt As String) As String
    Sub speakraw(ByVal txt As String)
    Function getVoiceList() As String()
    Sub stopTalking()
    Sub speakSpelling(ByVal txt As String)
End Interface
