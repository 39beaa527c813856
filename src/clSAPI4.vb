' Wraps a SAPI 4 DirectSS control behind iVoice. Each engine mode is named by its manufacturer and
' mode name and selected by its 1-based index. Volume is kept as a raw level in volumeLevel and
' exposed as a percentage of whichever channel has the larger maximum. That level is pushed to
' both channels only right before each Speak call. The voice setter reloads volumeLevel from the
' newly chosen mode, so a volume set before changing voice is replaced by that mode's own level.
Option Strict On
Option Explicit On

Imports ACTIVEVOICEPROJECTLib

Public Class clSAPI4
    Implements iVoice

    Dim config As clConfig
    Private speech As ACTIVEVOICEPROJECTLib.DirectSS
    Private volumeLevel As Integer
    ''' <summary>
    ''' 1-based index of the active engine mode; getVoiceName and CurrentMode both take this index.
    ''' </summary>
    Private voiceIndex As Integer

    Public Property voice() As String Implements iVoice.voice
        Get
            Return getVoiceName(voiceIndex)
        End Get
        Set(ByVal Value As String)
            Dim i As Integer
            ' The loop does not exit on a match, so if two modes share one name the last one is
            ' selected.
            For i = 1 To speech.CountEngines
                If Value = getVoiceName(i) Then
                    Me.voiceIndex = i
                    speech.SuppressExceptions = 1
                    speech.CurrentMode = Me.voiceIndex
                    speech.SuppressExceptions = 0
                    speech.Initialized = 1
                End If
            Next i

            'Set the volume level
            Dim lMaxVolumeR As Integer, lMaxVolumeL As Integer
            lMaxVolumeL = speech.MaxVolumeLeft
            lMaxVolumeR = speech.MaxVolumeRight
            'just get the greater of the two volumes
            If lMaxVolumeL > lMaxVolumeR Then
                volumeLevel = speech.VolumeLeft

            Else
                volumeLevel = speech.VolumeRight
            End If

        End Set
    End Property

    Public Property volume() As Integer Implements iVoice.volume
        Get
            Dim lMaxVolumeR As Integer, lMaxVolumeL As Integer
            lMaxVolumeL = speech.MaxVolumeLeft
            lMaxVolumeR = speech.MaxVolumeRight
            'just get the greater of the two volumes
            If lMaxVolumeL > lMaxVolumeR Then
                ' Example: with a larger maximum of 1000 and volumeLevel 250, this returns
                ' CInt(25000 / 1000) = 25, and the setter maps 25 back to 250.
                Return CInt(volumeLevel * 100 / lMaxVolumeL)
            Else
                Return CInt(volumeLevel * 100 / lMaxVolumeR)
            End If
        End Get
        Set(ByVal Value As Integer)

            Dim lMaxVolumeR As Integer, lMaxVolumeL As Integer
            lMaxVolumeL = speech.MaxVolumeLeft
            lMaxVolumeR = speech.MaxVolumeRight
            'just get the greater of the two volumes
            If lMaxVolumeL > lMaxVolumeR Then
                volumeLevel = CInt(Value * lMaxVolumeL / 100)
            Else
                volumeLevel = CInt(Value * lMaxVolumeR / 100)
            End If
        End Set

    End Property

    Public ReadOnly Property engineType() As String Implements iVoice.engineType
        Get
            Return "SAPI4"
        End Get
    End Property

    Public Sub New()
        MyBase.New()

        config = New clConfig
        speech = New ACTIVEVOICEPROJECTLib.DirectSSClass
        ' This starts on the first engine mode, and voiceIndex is kept in step. volumeLevel
        ' starts at that mode's own level, as the voice setter reads it.
        speech.CurrentMode = 1
        Me.voiceIndex = 1
        If speech.MaxVolumeLeft > speech.MaxVolumeRight Then volumeLevel = speech.VolumeLeft Else volumeLevel = speech.VolumeRight

        speech.Initialized = 1
        speech.Speak("")
    End Sub

    Public Function makeSafe(ByVal txt As String) As String Implements iVoice.makeSafe
        Return txt
    End Function

    Public Sub speakraw(ByVal txt As String) Implements iVoice.speakraw
        ' The volume setter only stores the level, so it takes effect here, set equally on both
        ' channels.
        speech.VolumeLeft = Me.volumeLevel
        speech.VolumeRight = Me.volumeLevel
        speech.Speak(txt)
    End Sub

    Public Sub speakSpelling(ByVal txt As String) Implements iVoice.speakSpelling
        speech.VolumeLeft = Me.volumeLevel
        speech.VolumeRight = Me.volumeLevel
        Dim ch As Char
        ' Each character is passed to Speak separately, at the level set just above.
        For Each ch In txt
            speech.Speak(ch)
        Next ch
    End Sub

    Public Function getVoiceList() As String() Implements iVoice.getVoiceList
        Dim nChoices As Integer
        Dim i As Integer
        nChoices = speech.CountEngines
        Dim voiceList As System.Collections.ArrayList = New System.Collections.ArrayList
        For i = 1 To nChoices
            voiceList.Add(getVoiceName(i))
        Next

        ' Names come out in mode order 1 to CountEngines, matching the indices the voice setter
        ' tests.
        Return CType(voiceList.ToArray(GetType(String)), String())

    End Function

    Public Sub stopTalking() Implements iVoice.stopTalking
        speech.AudioReset()
    End Sub

    Private Function getVoiceName(ByVal i As Integer) As String
        ' Joins manufacturer and mode name with a space; the voice setter matches on exactly this
        ' string.
        Return speech.MfgName(i) & " " & speech.ModeName(i)
    End Function
End Class
