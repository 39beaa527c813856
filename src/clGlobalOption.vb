''' <summary>
''' Exposes application settings as typed properties backed by key/value rows in the configuration
''' table of clConfig.dsConfig. Every access goes through getRow, which creates a missing key with
''' an empty value, so merely reading a setting adds its row. An empty value falls back to a default
''' for each property, and Font, Color and NetPort also write that default into the row on first
''' read. Setters only change the in-memory row; saveChanges accepts the pending changes and then
''' persists them through the clConfig instance shared by the class.
''' </summary>
Public Class clGlobalOption

    Private Shared config As New clConfig

    Public Property SpeakOnClick() As Boolean
        Get
            Return getBooleanValue("SpeakOnClick", True)
        End Get
        Set(ByVal Value As Boolean)
            setBooleanValue("SpeakOnClick", Value)
        End Set
    End Property
    Public Property SpeechToTypingArea() As Boolean
        Get
            Return getBooleanValue("SpeechToTypingArea", False)
        End Get
        Set(ByVal Value As Boolean)
            setBooleanValue("SpeechToTypingArea", Value)
        End Set
    End Property
    Public Property WordWrap() As Boolean
        Get
            Return getBooleanValue("WordWrap", True)
        End Get
        Set(ByVal Value As Boolean)
            setBooleanValue("WordWrap", Value)
        End Set
    End Property

    Public Property DBVersion() As String
        Get
            Return getStringValue("DBVersion", "1.42")
        End Get
        Set(ByVal Value As String)
            setStringValue("DBVersion", Value)
        End Set
    End Property

    Public Property ValidateText() As Boolean
        Get
            Return getBooleanValue("ValidateText", False)
        End Get
        Set(ByVal Value As Boolean)
            setBooleanValue("ValidateText", Value)
        End Set
    End Property

    Public Property AutoSpellCheck() As Boolean
        Get
            Return getBooleanValue("AutoSpellCheck", False)
        End Get
        Set(ByVal Value As Boolean)
            setBooleanValue("AutoSpellCheck", Value)
        End Set
    End Property

    Public Property Font() As Font
        Get
            'need a default:
            If getRow("Font").value = "" Then
                ' A newly created TextBox supplies the platform's default text box font. Writing
                ' it into the row means later reads return the stored value instead of this
                ' fallback.
                Dim tb As New TextBox
                getRow("Font").value = util.serializeFont(tb.Font)
            End If


            Return util.deserializeFont(getRow("Font").value)
        End Get
        Set(ByVal Value As Font)
            getRow("Font").value = util.serializeFont(Value)
        End Set
    End Property

    Public Property Color() As Color
        Get
            'need a default:
            If getRow("Color").value = "" Then
                ' The default colour is the ForeColor of a new TextBox, serialized into the row
                ' the same way as the font.
                Dim tb As New TextBox
                getRow("Color").value = util.serializeColor(tb.ForeColor)
            End If


            Return util.deserializeColor(getRow("Color").value)
        End Get
        Set(ByVal Value As Color)
            getRow("Color").value = util.serializeColor(Value)
        End Set
    End Property

    Public Property NetPort() As Integer
        Get
            'need a default:
            If getRow("NetPort").value = "" Then
                ' An empty port is replaced with 55000 before parsing, so Parse only fails if
                ' non-numeric text was stored some other way.
                getRow("NetPort").value = 55000.ToString
            End If

            Return Integer.Parse(getRow("NetPort").value)
        End Get
        Set(ByVal Value As Integer)
            getRow("NetPort").value = Value.ToString()
        End Set
    End Property

    Public Property UpdateURL() As String
        Get
            Return getStringValue("UpdateURL", "http://updates.example/jtalk/version")
        End Get
        Set(ByVal Value As String)
            setStringValue("UpdateURL", Value)
        End Set
    End Property

    Public Property JTalkURL() As String
        Get
            Return getStringValue("JTalkURL", "http://updates.example/jtalk/")
        End Get
        Set(ByVal Value As String)
            setStringValue("JTalkURL", Value)
        End Set
    End Property

    Public Property CheckForNewVersion() As Boolean
        Get
            Return getBooleanValue("CheckForNewVersion", True)
        End Get
        Set(ByVal Value As Boolean)
            setBooleanValue("CheckForNewVersion", Value)
        End Set
    End Property

    Public Property DefaultVoice() As String
        Get
            Return getStringValue("DefaultVoice", "")
        End Get
        Set(ByVal Value As String)
            setStringValue("DefaultVoice", Value)
        End Set
    End Property

    Public Property Password() As String
        Get
            Return getStringValue("Password", "")
        End Get
        Set(ByVal Value As String)
            setStringValue("Password", Value)
        End Set
    End Property

    Public Sub saveChanges()
        ' Pending changes are accepted before config.save is called, which marks every modified
        ' row as unchanged at that point.
        clConfig.dsConfig.configuration.AcceptChanges()

        config.save()
    End Sub

    'Private functions
    Private Function getRow(ByVal strKey As String) As userConfig.configurationRow
        'attempt to get requested row.
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.configuration.Select("key = '" & util.quoteString(strKey) & "'")
        ' A second Select after createRow fetches the row that was just added. Only rows(0) is
        ' used, so if a key is duplicated, the first match wins.
        If rows.Length = 0 Then
            'if no row, create one.
            createRow(strKey)

            'grab the new one
            rows = clConfig.dsConfig.configuration.Select("key = '" & util.quoteString(strKey) & "'")
        End If

        Dim config As userConfig.configurationRow = CType(rows(0), userConfig.configurationRow)

        'validate config values

        If config.value = Nothing Then
            ' Because of this step, callers only ever see an empty string for a missing value and
            ' never Nothing.
            config.value = ""
        End If

        Return config
    End Function
    Private Sub createRow(ByVal strKey As String)
        Dim config As userConfig.configurationRow
        config = CType(clConfig.dsConfig.configuration.NewRow, userConfig.configurationRow)
        config.key = strKey
        config.value = ""
        clConfig.dsConfig.configuration.Rows.Add(config)
        ' The auto-created row is accepted at once, so it is not pending as an addition. A later
        ' value change still marks it as modified.
        config.AcceptChanges()
    End Sub
    ''' <summary>
    ''' A missing or empty value returns def; SpeakOnClick, for example, reads True until it is set.
    ''' Only the text "TRUE" in any letter case gives True, and any other text, such as "yes" or
    ''' "1", gives False.
    ''' </summary>
    Private Function getBooleanValue(ByVal strKey As String, ByVal def As Boolean) As Boolean
        If getRow(strKey).value = Nothing Then
            Return def
        ElseIf getRow(strKey).value = "" Then
            Return def
        ElseIf getRow(strKey).value.ToUpper() = "TRUE" Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub setBooleanValue(ByVal strKey As String, ByVal val As Boolean)
        ' Storing the literals "True" and "False" keeps the values in the case-insensitive form
        ' that getBooleanValue recognizes.
        If val = True Then
            getRow(strKey).value = "True"
        Else
            getRow(strKey).value = "False"
        End If
    End Sub
    ''' <summary>
    ''' An empty stored value returns def, so setting a string option to "" makes it read back as
    ''' its default again. DBVersion, for example, reverts to its built-in value.
    ''' </summary>
    Private Function getStringValue(ByVal strKey As String, ByVal def As String) As String
        If getRow(strKey).value = Nothing Then
            Return def
        ElseIf getRow(strKey).value = "" Then
            Return def
        Else
            Return getRow(strKey).value
        End If
    End Function
    Private Sub setStringValue(ByVal strKey As String, ByVal val As String)
        ' The value is stored unchanged; a Nothing value shows up as an empty string on the next
        ' getRow call.
        getRow(strKey).value = val
    End Sub
End Class
