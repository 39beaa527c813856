Imports System.ComponentModel
Public Class frmVocabulary

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The tab whose data is currently shown. It starts as Nothing so the first refreshDialogs from
    ''' Load always fills the opening pane.
    ''' </summary>
    Private lastPane As TabPage
    Private lastSentenceName As String = ""
    ''' <summary>
    ''' True once the sentence structure list differs from what was loaded or saved. Only the
    ''' sentence pane holds unsaved state; the other panes save on every button press.
    ''' </summary>
    Private sentenceStructureUpdated As Boolean

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' No prompt from other panes, since their changes are already saved.
        If lastPane Is tpSentences Then                                     'If user is in sentence pane
            If Not sentenceAllowClose() Then Exit Sub                   'But sentence structure is not saved, ask him if ok to lose changes
            sentenceStructureUpdated = False                            'He agreed, so Closing does not ask again
        End If
        Me.Close()
    End Sub

    Private Sub frmVocabulary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        refreshDialogs()
    End Sub

    Private Sub tabSelection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabSelection.SelectedIndexChanged
        refreshDialogs()
    End Sub

    Private Sub frmVocabulary_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If lastPane Is tpSentences Then                                     'If user is in sentence pane
            If Not sentenceAllowClose() Then e.Cancel = True                    'But sentence structure is not saved, give him the option of not closing the dialog
        End If

    End Sub

    Private Sub refreshDialogs()
        ' Moving the tab back at the refusal below raises SelectedIndexChanged again while
        ' lastPane is still tpSentences. This exit keeps that second pass from asking about the
        ' same unsaved changes twice.
        If lastPane Is tabSelection.SelectedTab Then Exit Sub
        If lastPane Is tpSentences Then                                     'If user is in sentence pane
            If Not sentenceAllowClose() Then
                ' lastPane is left unchanged, so the sentence pane keeps its edited structure and
                ' the pending flag.
                tabSelection.SelectedTab = tpSentences                      'But sentence structure is not saved, and he refuses to lose changes, then don't allow him to leave
            Else
                lastPane = tabSelection.SelectedTab
                If tabSelection.SelectedTab Is tpVocabularyCategories Then              'Initiate category
                    categoryRefreshDialogs()
                ElseIf tabSelection.SelectedTab Is tpWords Then                         'Initiate words
                    wordsRefreshDialogs()
                ElseIf tabSelection.SelectedTab Is tpSentences Then                     'Initiate sentences
                    sentenceRefreshDialogs()
                End If
            End If
        Else
            lastPane = tabSelection.SelectedTab
            If tabSelection.SelectedTab Is tpVocabularyCategories Then              'Initiate category
                categoryRefreshDialogs()
            ElseIf tabSelection.SelectedTab Is tpWords Then                         'Initiate words
                wordsRefreshDialogs()
            ElseIf tabSelection.SelectedTab Is tpSentences Then                     'Initiate sentences
                sentenceRefreshDialogs()
            End If
        End If
    End Sub
    '-----------------------------------------Vocabulary Categories--------------------------------------

    Private Sub btnDeleteCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteCategory.Click
        Dim selectedCategory As String

        selectedCategory = lbCategories.SelectedItem                                            'Validate that he selected a category to delete
        If selectedCategory Is Nothing Then
            MessageBox.Show("You must select a category to delete", "Error deleting category", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' A category still used by words or sentences is refused, so deletion never leaves
        ' references to a missing category.
        If clVocabularyCategory.categoryInUse(selectedCategory) Then                                 'Validate that no vocabulary words are in that category
            MessageBox.Show("You must delete all the category's vocabulary words and remove it from all sentences first", "Error deleting category", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        clVocabularyCategory.delete(selectedCategory)                                               'Delete vocabulary category
        categoryRefreshDialogs()
    End Sub

    Private Sub btnCreateCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateCategory.Click
        Dim newCategory As String
        Dim objCategory As clVocabularyCategory

        newCategory = Trim(txtNewCategory.Text)
        If newCategory = "" Then
            MessageBox.Show("You must provide a category name", "Cannot add category", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The check uses the trimmed name, the same name that gets saved.
        If clVocabularyCategory.categoryExists(newCategory) Then
            MessageBox.Show("Category already exists", "Cannot add category", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        objCategory = New clVocabularyCategory(newCategory)                                             'Create the new category
        objCategory.saveChanges()
        objCategory = Nothing
        categoryRefreshDialogs()                                                                        'Update the dialogs
    End Sub

    Private Sub categoryRefreshDialogs()
        lbCategories.DataSource = clVocabularyCategory.getCategories()                      'Update category list
        ' Binding a DataSource selects the first item. Clearing it forces an explicit choice
        ' before a delete.
        lbCategories.SelectedItem = Nothing
        txtNewCategory.Text = ""
    End Sub

    '----------------------------------------------Words-------------------------------------
    Private Sub btnDeleteWord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteWord.Click
        Dim selectedWord As String
        Dim objCategory As clVocabularyCategory

        selectedWord = lbWords.SelectedItem                                                     'Validate that he selected a word
        If selectedWord Is Nothing Then
            MessageBox.Show("You must select a word to delete", "Error deleting word", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' With a DropDownList combo box, Text is the selected category name.
        objCategory = New clVocabularyCategory(cbWordsCategories.Text)                                              'Delete the word
        objCategory.deleteWord(selectedWord)
        objCategory.saveChanges()
        objCategory = Nothing
        wordsUpdateWordList()                                                                       'Update the word list
    End Sub

    Private Sub btnAddWord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddWord.Click
        Dim newWord As String
        Dim objCategory As clVocabularyCategory

        newWord = Trim(txtAddWord.Text)
        If newWord = "" Then                                                                    'Validate word to add
            MessageBox.Show("You must provide a word to add", "Cannot add word", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        objCategory = New clVocabularyCategory(cbWordsCategories.Text)
        ' Nothing is saved and the typed word stays in the box when the word is refused.
        If objCategory.wordExists(newWord) Then                                                         'Validate that word doesn't already exist
            MessageBox.Show("Word already exists", "Cannot add word", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        objCategory.addWord(newWord)                                                            'Add the new word
        objCategory.saveChanges()
        objCategory = Nothing
        wordsUpdateWordList()                                                                       'Update the word list
        ' The box is cleared only after a successful add.
        txtAddWord.Text = ""
    End Sub

    Private Sub cbWordsCategories_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbWordsCategories.SelectedIndexChanged
        wordsUpdateWordList()
        txtAddWord.Text = ""
    End Sub

    Private Sub wordsRefreshDialogs()
        ' Setting SelectedIndex to 0 on an empty combo box throws, so this check must come before
        ' it.
        If clVocabularyCategory.getCategories.Length = 0 Then                                           'To update words, there should be at least one category
            MessageBox.Show("You cannot define vocabulary words without first defining word categories", "Error defining vocabulary words", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Changing the tab raises SelectedIndexChanged, which refreshes the categories pane
            ' through refreshDialogs.
            tabSelection.SelectedIndex = 0
            Exit Sub
        End If
        cbWordsCategories.DataSource = clVocabularyCategory.getCategories()         'Update category combo box
        ' Selecting index 0 also raises cbWordsCategories_SelectedIndexChanged, which refreshes
        ' the word list as well.
        cbWordsCategories.SelectedIndex = 0
        wordsUpdateWordList()                                                   'Update word list
        txtAddWord.Text = ""
    End Sub

    Private Sub wordsUpdateWordList()
        Dim objCategory As clVocabularyCategory

        objCategory = New clVocabularyCategory(cbWordsCategories.SelectedItem)                  'Update word list
        lbWords.DataSource = objCategory.getWords()
        lbWords.SelectedItem = Nothing
    End Sub

    '----------------------------------------------------Sentences--------------------------------
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        sentenceRefreshDialogs()
    End Sub

    Private Sub btnSentenceSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSentenceSave.Click
        Dim objSentence As clVocabularySentence
        Dim objCategory As Object

        If Trim(cbSentenceName.Text) = "" Then                                                          'Validate the sentence name
            MessageBox.Show("You must enter a sentence name", "Error saving sentence", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        objSentence = New clVocabularySentence(Trim(cbSentenceName.Text))                               'Get the sentence and delete all of its categories
        ' Existing categories are dropped and rewritten in list order, so the stored order always
        ' matches lbSentenceStructure. An empty list saves a sentence with no categories.
        objSentence.deleteAllCategories()

        ' Duplicates in the list are stored as separate entries.
        For Each objCategory In lbSentenceStructure.Items                                     'Save the sentence structure
            objSentence.addCategory(objCategory)
        Next
        objSentence.saveChanges()
        objSentence = Nothing
        ' Must be cleared before the refresh below. Rebinding cbSentenceName raises TextChanged,
        ' which would otherwise ask about changes that were just saved.
        sentenceStructureUpdated = False
        sentenceRefreshDialogs()
    End Sub

    Private Sub btnSentenceDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSentenceDelete.Click
        If Trim(cbSentenceName.Text) = "" Then                                                          'Validate that a sentence was selected
            MessageBox.Show("You must select a sentence to delete", "Error deleting sentence", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The trimmed name is checked, the same name passed to delete.
        If Not clVocabularySentence.sentenceExists(Trim(cbSentenceName.Text)) Then                      'Validate that the sentence exists
            MessageBox.Show("The sentence you selected does not exist", "Error deleting sentence", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        clVocabularySentence.delete(Trim(cbSentenceName.Text))                                                              'Delete the sentence
        sentenceRefreshDialogs()
    End Sub

    Private Sub sentenceRefreshDialogs()

        If clVocabularyCategory.getCategories.Length = 0 Then                                           'To define sentences, there should be at least one category
            MessageBox.Show("You cannot define sentences without first defining word categories", "Error defining sentences", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Sends the user back to the categories tab, which is refreshed through
            ' refreshDialogs.
            tabSelection.SelectedIndex = 0
            Exit Sub
        End If

        cbSentenceName.DataSource = clVocabularySentence.getSentences()             'Update sentence names combo box
        cbSentenceName.SelectedItem = Nothing
        lbSentenceVocabularyCategories.DataSource = clVocabularyCategory.getCategories()            'Update word categories list
        lbSentenceVocabularyCategories.SelectedItem = Nothing
        lastSentenceName = ""
        sentenceStructureUpdated = False
        sentenceUpdateStructure()
    End Sub

    Private Sub sentenceUpdateStructure()
        Dim objSentence As clVocabularySentence

        If clVocabularySentence.sentenceExists(Trim(cbSentenceName.Text)) Then                  'Update sentence structure if sentence exists, otherwise clear it
            objSentence = New clVocabularySentence(Trim(cbSentenceName.Text))
            ' Clear first, because AddRange appends to what is already listed.
            lbSentenceStructure.Items.Clear()
            lbSentenceStructure.Items.AddRange(objSentence.getCategories())
            objSentence = Nothing
        Else
            lbSentenceStructure.Items.Clear()
        End If
        ' Updated only here, so TextChanged compares against the last sentence actually loaded.
        lastSentenceName = Trim(cbSentenceName.Text)                                'Update last sentence name
        sentenceStructureUpdated = False
    End Sub

    Private Sub btnSentenceAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSentenceAppend.Click
        If lbSentenceVocabularyCategories.SelectedItem Is Nothing Then                          'Validate that user selected a category to add
            MessageBox.Show("You must first select a category to add to the sentence structure", "Cannot append to sentence structure", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The same category can be appended more than once. Its position in the list is its
        ' position in the sentence.
        lbSentenceStructure.Items.Add(lbSentenceVocabularyCategories.SelectedItem)          'Add selected category
        sentenceStructureUpdated = True
    End Sub

    Private Sub btnSentenceDeleteWord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSentenceDeleteWord.Click
        If lbSentenceStructure.SelectedItem Is Nothing Then                                     'Validate that user selected a category to remove
            MessageBox.Show("You must first select a category to remove", "Cannot remove category from sentence structure", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        lbSentenceStructure.Items.RemoveAt(lbSentenceStructure.SelectedIndex)                   'Remove selected category
        sentenceStructureUpdated = True
    End Sub

    Private Sub cbSentenceName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSentenceName.TextChanged
        ' Setting the text back to lastSentenceName below raises this event again. This check
        ' makes that nested event a no-op.
        If lastSentenceName = Trim(cbSentenceName.Text) Then Exit Sub                               'Postback events when combo box set to match auto search, so ignore those postback events
        ' Only a switch from or to a stored sentence reloads the list. Typing a brand new name
        ' after building a structure keeps that structure so it can be saved under the new name.
        If clVocabularySentence.sentenceExists(lastSentenceName) Then                           'If last sentence still exists
            If sentenceAllowClose() Then                                                        'And user doesn't want to save changes to sentence structure, then update dialog
                sentenceUpdateStructure()
            Else                                                                                'User wants to save changes, revert back to old sentence name to avoid trouble
                cbSentenceName.Text = lastSentenceName
            End If
        ElseIf clVocabularySentence.sentenceExists(Trim(cbSentenceName.Text)) Then
            If sentenceAllowClose() Then                                                        'And user doesn't want to save changes to sentence structure, then update dialog
                sentenceUpdateStructure()
            Else                                                                                'User wants to save changes, revert back to old sentence name to avoid trouble
                cbSentenceName.Text = lastSentenceName
            End If
        End If
    End Sub

    Private Function sentenceAllowClose() As Boolean
        Dim selectedOption As DialogResult
        ' No prompt when nothing changed since the last load or save.
        If Not sentenceStructureUpdated Then Return True                                                          'If user hasn't changed any data, they can't have unsaved data
        selectedOption = MessageBox.Show("You have made changes which have not been saved.  Do you want to lose those changes?", "Unsaved changes to sentences", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Any answer other than Yes keeps the unsaved edits.
        If selectedOption = Windows.Forms.DialogResult.Yes Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
