''' <summary>
''' Wraps a NetSpell spell checker that loads the en-US dictionary from a Dictionary folder under
''' the application's startup folder, with its dialog turned on. Both start methods load the text
''' and run a check; they differ only in AlertComplete. When the checker reaches the end of the
''' text, SpellCheckDone is raised with the checker's Text, which holds any corrections made during
''' the check.
''' </summary>
Public Class Spelling
    Public Event SpellCheckDone(ByVal correctedString As String)
    Private WithEvents spellChecker As NetSpell.SpellChecker.Spelling

    Sub New()
        spellChecker = New NetSpell.SpellChecker.Spelling
        spellChecker.Dictionary.DictionaryFolder = System.Windows.Forms.Application.StartupPath
        spellChecker.Dictionary.DictionaryFile = "Dictionary\en-US.dic"
        spellChecker.ShowDialog = True
    End Sub

    Public Sub startCorrect(ByVal str As String)
        spellChecker.Text = str
        spellChecker.AlertComplete = True
        spellChecker.SpellCheck()
    End Sub

    Public Sub startCorrectNoSuccess(ByVal str As String)
        spellChecker.Text = str
        spellChecker.AlertComplete = False
        spellChecker.SpellCheck()
    End Sub

    Public Function checkWord(ByVal str As String) As Boolean
        Return spellChecker.TestWord(str)
    End Function

    Private Sub spellChecker_EndOfText(ByVal sender As Object, ByVal e As System.EventArgs) Handles spellChecker.EndOfText
        RaiseEvent SpellCheckDone(spellChecker.Text)
    End Sub

End Class
