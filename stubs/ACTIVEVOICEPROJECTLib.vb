' Stand-in for ACTIVEVOICEPROJECTLib, the SAPI 4 DirectSS speech engine, which is not on this
' machine. It holds only the members clSAPI4 calls. Speak writes the text it is given as one line on
' standard output, prefixed with the engine and the current mode, so a run shows what would be heard;
' with both channels at volume 0 nothing is heard and nothing is written.
Namespace ACTIVEVOICEPROJECTLib

    Public Class DirectSS
        Private ReadOnly modes() As String = {"Child", "Elder"}

        Public Property SuppressExceptions() As Short
        Public Property Initialized() As Short
        ''' <summary>Engine modes are numbered from 1 to CountEngines.</summary>
        Public Property CurrentMode() As Integer = 1
        Public Property VolumeLeft() As Integer = 65535
        Public Property VolumeRight() As Integer = 65535

        Public ReadOnly Property CountEngines() As Integer
            Get
                Return modes.Length
            End Get
        End Property

        Public ReadOnly Property MaxVolumeLeft() As Integer
            Get
                Return 65535
            End Get
        End Property

        Public ReadOnly Property MaxVolumeRight() As Integer
            Get
                Return 65535
            End Get
        End Property

        Public Function MfgName(ByVal index As Integer) As String
            Return "Stand-in"
        End Function

        Public Function ModeName(ByVal index As Integer) As String
            Return modes(index - 1)
        End Function

        Public Sub Speak(ByVal text As String)
            If text <> "" And (VolumeLeft > 0 Or VolumeRight > 0) Then say(text)
        End Sub

        Public Sub AudioReset()
            say("[stopped]")
        End Sub

        Private Sub say(ByVal text As String)
            Console.WriteLine("SAPI4: " & MfgName(CurrentMode) & " " & ModeName(CurrentMode) & ": " & text)
        End Sub
    End Class

    Public Class DirectSSClass
        Inherits DirectSS
    End Class

End Namespace
