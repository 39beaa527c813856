' Stand-in for NetSpell.SpellChecker, which cannot be had here. It holds only the members Spelling.vb
' calls and hands the checking to WeCantSpell.Hunspell, reading the Hunspell dictionary named by
' Dictionary (the .aff file beside the .dic).
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports WeCantSpell.Hunspell

Namespace NetSpell.SpellChecker

    Public Class WordDictionary
        Public Property DictionaryFolder() As String = ""
        Public Property DictionaryFile() As String = ""
    End Class

    Public Class Spelling
        Public Event EndOfText(ByVal sender As Object, ByVal e As EventArgs)

        Public Property Text() As String = ""
        Public Property ShowDialog() As Boolean
        Public Property AlertComplete() As Boolean = True
        Public ReadOnly Property Dictionary() As New WordDictionary

        Private words As WordList
        Private Shared ReadOnly wordPattern As New Regex("[A-Za-z]+('[A-Za-z]+)?")

        Private Function wordList() As WordList
            If words Is Nothing Then
                words = WordList.CreateFromFiles(IO.Path.Combine(Dictionary.DictionaryFolder, Dictionary.DictionaryFile))
            End If
            Return words
        End Function

        Public Function TestWord(ByVal word As String) As Boolean
            Return wordList().Check(word)
        End Function

        ''' <summary>
        ''' Walks the words of Text. With ShowDialog each misspelt word is put to the user with the
        ''' dictionary's suggestions; a changed word replaces it in Text.
        ''' </summary>
        Public Sub SpellCheck()
            Dim m As Match = wordPattern.Match(Text)
            Do While m.Success
                ' Without ShowDialog no word is even tested, so the walk runs straight on to
                ' EndOfText; NetSpell itself still checks the text then and raises MisspelledWord
                ' for the caller to handle.
                If ShowDialog AndAlso Not TestWord(m.Value) Then
                    Dim replacement As String = askUser(m.Value)
                    If replacement Is Nothing Then Exit Do
                    Text = Text.Substring(0, m.Index) & replacement & Text.Substring(m.Index + m.Length)
                    m = wordPattern.Match(Text, m.Index + replacement.Length)
                Else
                    m = m.NextMatch()
                End If
            Loop
            If AlertComplete Then MessageBox.Show("Spell check complete.", "Spell Check", MessageBoxButtons.OK, MessageBoxIcon.Information)
            RaiseEvent EndOfText(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Returns the word to put in place of the misspelt one, or Nothing to stop.</summary>
        Private Function askUser(ByVal word As String) As String
            Using dlg As New Form, lstSuggestions As New ListBox, txtWord As New TextBox, btnChange As New Button, btnIgnore As New Button, btnCancel As New Button
                dlg.Text = "Spell Check"
                dlg.FormBorderStyle = FormBorderStyle.FixedDialog
                dlg.ClientSize = New Drawing.Size(300, 200)
                txtWord.SetBounds(8, 8, 180, 20)
                txtWord.Text = word
                lstSuggestions.SetBounds(8, 36, 180, 156)
                For Each suggestion As String In wordList().Suggest(word)
                    lstSuggestions.Items.Add(suggestion)
                Next
                AddHandler lstSuggestions.SelectedIndexChanged, Sub() txtWord.Text = CStr(lstSuggestions.SelectedItem)
                If lstSuggestions.Items.Count > 0 Then lstSuggestions.SelectedIndex = 0
                btnChange.SetBounds(200, 8, 92, 24)
                btnChange.Text = "&Change"
                btnChange.DialogResult = DialogResult.OK
                btnIgnore.SetBounds(200, 40, 92, 24)
                btnIgnore.Text = "&Ignore"
                btnIgnore.DialogResult = DialogResult.Ignore
                btnCancel.SetBounds(200, 72, 92, 24)
                btnCancel.Text = "Cancel"
                btnCancel.DialogResult = DialogResult.Cancel
                dlg.Controls.AddRange(New Control() {txtWord, lstSuggestions, btnChange, btnIgnore, btnCancel})
                dlg.AcceptButton = btnChange
                dlg.CancelButton = btnCancel
                Select Case dlg.ShowDialog()
                    Case DialogResult.OK
                        Return txtWord.Text
                    Case DialogResult.Ignore
                        Return word
                    Case Else
                        Return Nothing
                End Select
            End Using
        End Function
    End Class

End Namespace
