Option Strict On
Option Explicit On 

Imports System                                              ' For main class
Imports System.Collections                                  ' For stack
Imports System.Windows.Forms                                ' For message boxes

Public Class ControllerCommands
    Public Event changePage(ByVal strPage As String)
    Public Event vocabularyChanged()
    Public Event globalOptionsChanged()
    Public Event pageOptionsChanged()

    Dim config As New clConfig()
    ''' <summary>
    ''' Taken from controller's shared fields while they are still being initialized, so controller
    ''' must create its display and speech commands before this class.
    ''' </summary>
    Dim display As speechDisplay = controller.display
    ''' <summary>
    ''' Back history: each switchPage pushes the page being left and goBack pops it, while page
    ''' holds the page now shown.
    ''' </summary>
    Dim navigation As New Stack()
    Dim page As String = "Home"
    Dim spCommands As speechCommands = controller.spCommands
    Dim importExport As New ImportExportController()



    ''' <summary>
    ''' The bc fields hold one copied button's attributes for pasting onto any page; bcCommand
    ''' staying Nothing means nothing has been copied yet.
    ''' </summary>
    Dim bcColor As Color
    Dim bcBackColor As Color
    Dim bcCommand As String
    Dim bcFont As Font
    Dim bcImage As String
    Dim bcNavigation As String
    Dim bcSpeech As String
    Dim bcText As String

    Private WithEvents spellChecker As New Spelling()

    Private login As New ControllerLogin()


    Public Event loginStatusChanged(ByVal bLoggedIn As Boolean)

    'Displays About
    Public Sub showAbout() 
        Dim a As New frmAbout()
        a.Show()
    End Sub

    'Displays Button Config
    Public Sub showButtonConfig(ByVal strPage As String, ByVal iRow As Integer, ByVal iColumn As Integer)
        ' Each configuration action starts this way: a login is attempted only if not already
        ' logged in, and the action is dropped when it still fails.
        doLogin()
        If login.loggedIn = False Then Return
        Dim p As New clPage(strPage)
        Dim bi As clButtonInfo = p(iRow, iColumn)
        Dim dialog As New frmConfigButton()
        dialog.configButton(bi)
        dialog.ShowDialog()
        dialog.Dispose()
        ' Raises the page tracked in page, not the strPage argument, so the view reloads whatever
        ' is on screen after the dialog closes.
        RaiseEvent changePage(page)
    End Sub


    'Displays Page Layout
    Public Sub showPageLayout(ByVal strPage As String)
        doLogin()
        If login.loggedIn = False Then Return
        Dim dialog As New frmConfigPage()
        dialog.configPage(New clPage(strPage))
        dialog.ShowDialog()
        dialog.Dispose()
        RaiseEvent changePage(page) 
    End Sub

    'Displays Abbreviations
    Public Sub showAbbreviations()
        doLogin()
        If login.loggedIn = False Then Return
        Dim dialog As New frmAbbreviations()
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    'Displays Page Options
    Public Sub showPageOptions()
        doLogin()
        If login.loggedIn = False Then Return
        Dim dialog As New frmPageOptions()
        dialog.ShowDialog()
        dialog.Dispose()
        RaiseEvent pageOptionsChanged()
    End Sub

    'Displays Global Options
    Public Sub showGlobalOptions()
        doLogin()
        If login.loggedIn = False Then Return
        Dim dialog As New frmGlobalOptions()
        dialog.ShowDialog()
        dialog.Dispose()
        RaiseEvent globalOptionsChanged()
    End Sub

    'Displays Vocabulary
    Public Sub showVocabulary()
        doLogin()
        If login.loggedIn = False Then Return
        Dim dialog As New frmVocabulary()
        dialog.ShowDialog()
        dialog.Dispose()
        RaiseEvent vocabularyChanged()
    End Sub

    'Displays the sketch pad
    Public Sub showSketchPad()
        ' No login is asked for here, unlike the configuration dialogs.
        If util.IsTabletPC
            Dim w As New frmSketchPad()
            w.Show()
            w.Focus()
        Else
            MessageBox.Show("The Sketch Pad only works on a TabletPC", "TabletPC Hardware not detected!", MessageBoxButtons.OK)
        End If
    End Sub

    Public Function startRemoteDisplay() As frmRemoteDisplay
        Dim f As New frmSelectServer()
        f.ShowDialog()
        ' Nothing means the server dialog closed without an endpoint; callers must check for it,
        ' and the form comes back unshown.
        If f.serverEndPoint Is Nothing Then Return Nothing
        Dim frd As New frmRemoteDisplay(f.serverEndPoint)
        Return frd
    End Function

    'Import Configuration 
    Public Sub importConfiguration()
        doLogin()
        if login.loggedIn = False Then Return
        importExport.import()
        ' The back history is cleared and the view reset to Home, so goBack cannot return to a
        ' page from before the import.
        navigation.Clear()
        page = "Home"
        RaiseEvent changePage("Home")
    End Sub


    'Export Configuration 
    Public Sub exportConfiguration()
        doLogin()
        If login.loggedIn = False Then Return
        importExport.export()
    End Sub

    'Switching Pages
    Public Sub switchPage(ByVal strPage As String)
        ' Login is asked for only when entering a protected page; if it fails, neither the history
        ' nor the current page changes.
        If isProtectedPage(strPage) Then
            doLogin()
            If login.loggedIn = False Then Return
        End If
        ' Pushing only after the login check keeps moves that never happened off the stack.
        ' Example: going from Home to Food pushes Home, and goBack from Food returns to Home.
        navigation.Push(page)
        page = strPage
        RaiseEvent changePage(strPage)
    End Sub

    Public Sub goBack()
        ' An empty history makes this do nothing, so Back on the first page has no effect.
        If navigation.Count > 0 Then
            Dim current As String = page
            page = CStr(navigation.Pop())
            If isProtectedPage(page) Then
                doLogin()
                ' A refused login undoes the pop: the protected page goes back on the stack and
                ' page is restored, so a later goBack can try again.
                If login.loggedIn = False Then 
                    navigation.Push(page)
                    page = current
                    Return
                End If
            End If
            RaiseEvent changePage(page)
        End If
    End Sub

    Private Function isProtectedPage(ByVal sPage As String) As Boolean
        ' Builds a clPage for each check just to read requireLogin.
        Dim page As New clPage(sPage)
        If page.requireLogin Then 
            page = Nothing
            Return True
        End If
        page = Nothing
        Return False
    End Function

    'Spell Check Display
    Public Sub spellCheck()
        spellChecker.startCorrect(display.value)
    End Sub

    'Speak Spell Display
    Public Sub speakSpell()
        ' With no selection the whole text is selected first, so the entire typing area is spelled
        ' aloud.
        If display.selectionLength = 0 Then
            display.selectAll
        End If
        spCommands.speakSpell(display.selection)
    End Sub

    Public Sub addPage()
        doLogin()
        If login.loggedIn = False Then Return
        Dim dialog As New frmNewPage()        
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    Public Sub setPassword()
        doLogin()
        If login.loggedIn = False Then return
        Dim sp As New ControllerSetPassword()
        sp.setPassword()
        sp = Nothing
    End Sub

    Public Sub doLogin()
        ' loginStatusChanged fires only on an actual change: here when a login succeeds, and in
        ' doLogout when a logged-in session ends.
        If login.loggedIn = False Then
            login.login()
            If login.loggedIn = True Then 
                RaiseEvent loginStatusChanged(login.loggedIn)
            End If
        End If
    End Sub

    Public Sub doLogout()
        If login.loggedIn = True Then 
            login.loggedIn = false
            RaiseEvent loginStatusChanged(false)
        End If
    End Sub


    Public Sub copyButton(ByVal strPage As String, ByVal iRow As Integer, ByVal iColumn As Integer)
        ' Copying needs no login; only pasting does, because pasting saves the change.
        Dim p As New clPage(strPage)
        Dim bi As clButtonInfo = p(iRow, iColumn)
        bcColor = bi.color
        bcCommand = bi.command
        bcFont = bi.font
        bcImage = bi.image
        bcNavigation = bi.navigation
        bcSpeech = bi.speech
        bcText = bi.text
        bcBackColor = bi.backcolor
    End Sub

    Public Sub pasteButton(ByVal strpage As String, ByVal iRow As Integer, ByVal iColumn As Integer)
        doLogin()
        If login.loggedIn = False Then Return
        ' Returns quietly while bcCommand is Nothing, which is the case before any copyButton
        ' call.
        If bcCommand Is Nothing Then Return
        Dim p As New clPage(strPage)
        Dim bi As clButtonInfo = p(iRow, iColumn)
        bi.color = bcColor
        bi.command = bcCommand
        bi.font = bcFont
        bi.image = bcImage 
        bi.navigation = bcNavigation
        bi.speech = bcSpeech
        bi.text = bcText
        bi.backcolor = bcBackColor
        ' All eight copied attributes are written to the target button before the view is
        ' refreshed.
        bi.saveChanges()
        RaiseEvent changePage(page)
    End Sub

    Public Sub handleButton(ByVal strPage As String, ByVal iRow As Integer, ByVal iColumn As Integer)
        Dim clickButton As New clButtonInfo(strPage, iRow, iColumn)
        ' The match on command text is exact and case-sensitive; any other command text does
        ' nothing.
        Select Case clickButton.command
            Case "Speak"
                buttonSpeak(clickButton.speech)
            Case "Speak (Spell)"
                buttonSpeakSpell(clickButton.speech)
            Case "Navigate"
                ' Navigation from a button goes through the same login check as any page switch.
                switchPage(clickButton.navigation)
            Case "Back"
                goBack()
            Case "Say Line"
                spCommands.speakCurrentLine()
            Case "Say Selection"
                spCommands.speakSelection()
            Case "Say to End"
                spCommands.speakToEnd()
            Case "Sketch Pad"
                showSketchPad()
            Case "Spell Check"
                spellCheck()
            Case "Say User Text Spelling"
                speakSpell()
        End Select
    End Sub

    Private Sub buttonSpeak(ByVal strText As String)
        Dim go As New clGlobalOption()
        ' The two options are independent: a button can speak, put its text into the typing area,
        ' do both or do neither.
        If go.SpeakOnClick Then spCommands.speakPhrase(strText)
        If go.SpeechToTypingArea Then display.selection = strText
    End Sub

    Private Sub buttonSpeakSpell(ByVal strText As String)
        Dim go As New clGlobalOption()
        If go.SpeakOnClick Then spCommands.speakSpell(strText)
        If go.SpeechToTypingArea Then display.selection = strText
    End Sub

    Private Sub spellChecker_SpellCheckDone(ByVal correctedString As String) Handles spellChecker.SpellCheckDone
        ' Replaces the whole typing area with the corrected text, then passes its length and 0 to
        ' setSelectionBounds to place the selection after the last character.
        display.value = correctedString
        display.setSelectionBounds(correctedString.Length, 0) 
    End Sub

End Class
