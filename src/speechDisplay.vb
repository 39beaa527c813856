''' <summary>
''' Holds the spoken text in a StringBuilder together with a selection start and length. Every
''' change to either is announced through the TextChanged and SelectionPointChanged events, which
''' RemoteDisplayConnection forwards to viewers. Text and selection are not checked against each
''' other, so callers must keep the selection within the text.
''' </summary>
Public Class speechDisplay
    Private strText As New System.Text.StringBuilder("")
    Private iSelectionStart As Integer = 0
    Private iSelectionLength As Integer = 0
    Private globalOptions As New clGlobalOption
    Public Event InvalidInput()

    Public Event TextChanged(ByVal str As String)

    Public Event SelectionPointChanged(ByVal iStart As Integer, ByVal iLength As Integer)
    Public Property value() As String
        Get
            Return strText.ToString
        End Get
        Set(ByVal Value As String)
            If globalOptions.ValidateText Then
                If vocabularyValidator.checkIncomplete(Value) Then
                    strText = New System.Text.StringBuilder(Value)
                    throwTextChanged()
                Else
                    ' Rejected input leaves the stored text unchanged. The current text and
                    ' selection are raised again so listeners can restore what they show, then
                    ' InvalidInput is raised.
                    throwTextChanged()
                    throwSelectionPointChanged()
                    throwInvalidInput()
                End If
            Else
                strText = New System.Text.StringBuilder(Value)
                throwTextChanged()
            End If
        End Set
    End Property

    Public ReadOnly Property selectionStart() As Integer
        Get
            Return iSelectionStart
        End Get
    End Property

    Public ReadOnly Property selectionLength() As Integer
        Get
            Return iSelectionLength
        End Get
    End Property

    Public Property selection() As String
        Get
            Return strText.ToString.Substring(iSelectionStart, iSelectionLength)
        End Get
        Set(ByVal Value As String)
            ' Replaces the selected range. The start stays the same and the length becomes the new
            ' text's length, so the inserted text remains selected.
            strText.Remove(iSelectionStart, iSelectionLength)
            strText.Insert(iSelectionStart, Value)
            iSelectionLength = Value.Length
            throwTextChanged()
            throwSelectionPointChanged()
        End Set
    End Property

    Public Sub selectAll()
        iSelectionStart = 0
        iSelectionLength = strText.Length
        throwSelectionPointChanged()
    End Sub

    Public Sub setSelectionBounds(ByVal iStart As Integer, ByVal iLength As Integer)
        Dim bChanged As Boolean
        ' SelectionPointChanged is raised only when the start or the length actually differs.
        If iSelectionStart <> iStart Or iSelectionLength <> iLength Then
            bChanged = True
        Else : bChanged = False
        End If
        iSelectionStart = iStart
        iSelectionLength = iLength
        If bChanged Then throwSelectionPointChanged()
    End Sub

    Public Sub breakText()
        ' Replaces a period followed by two spaces with a period and CRLF. Both are three
        ' characters, so the overall length is unchanged. The selection is still reset to nothing
        ' at the start.
        strText.Replace(".  ", "." & ControlChars.CrLf)
        iSelectionStart = 0
        iSelectionLength = 0
        throwTextChanged()
        throwSelectionPointChanged()
    End Sub

    Private Sub throwTextChanged()
        RaiseEvent TextChanged(strText.ToString)
    End Sub

    Private Sub throwSelectionPointChanged()
        RaiseEvent SelectionPointChanged(iSelectionStart, iSelectionLength)
    End Sub

    Private Sub throwInvalidInput()
        RaiseEvent InvalidInput()
    End Sub

End Class
