''' <summary>
''' Keeps the vocabulary categories, and the words filed under each, in tables of the shared
''' configuration DataSet, clConfig.dsConfig. The shared members list, test, check and delete
''' categories by name. An instance is bound to one category, creating its row if none exists, and
''' then lists, adds and removes that category's words. Rows are added with AcceptChanges right
''' after Rows.Add and removed outright through the typed Remove methods. Only delete, deleteWord
''' and saveChanges call config.save, so new categories and words wait for saveChanges or a later
''' delete before config.save runs.
''' </summary>
Public Class clVocabularyCategory
    Private category As String
    Private Shared config As New clConfig
    Public Shared Function getCategories() As String()
        Dim arCategories As New ArrayList
        Dim rowCategory As System.Data.DataRow
        ' An empty filter selects every row, and the second argument sorts them by category name.
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.vocabularyCategory.Select("", "category")

        For Each rowCategory In rows
            arCategories.Add(CType(rowCategory, userConfig.vocabularyCategoryRow).category)
        Next

        Return CType(arCategories.ToArray(GetType(String)), String())
    End Function
    Public Shared Function categoryExists(ByVal sCategory As String) As Boolean
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.vocabularyCategory.Select("category = '" & util.quoteString(sCategory) & "'")
        If rows.Length > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' A category counts as in use when any sentence-structure row or any word row names it; the
    ''' two tables are checked in that order and the first hit returns True.
    ''' </summary>
    Public Shared Function categoryInUse(ByVal sCategory As String) As Boolean
        Dim rows() As System.Data.DataRow

        'check sentences
        rows = clConfig.dsConfig.vocabularySentenceStructure.Select("category = '" & util.quoteString(sCategory) & "'")
        If rows.Length > 0 Then
            Return True
        End If

        'check words
        rows = clConfig.dsConfig.vocabularyWord.Select("category = '" & util.quoteString(sCategory) & "'")
        If rows.Length > 0 Then
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Only the category row goes; word and sentence-structure rows naming it stay. The category
    ''' must exist, since an empty Select result makes rows(0) throw.
    ''' </summary>
    Public Shared Sub delete(ByVal sCategory As String)
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.vocabularyCategory.Select("category = '" & util.quoteString(sCategory) & "'")
        clConfig.dsConfig.vocabularyCategory.RemovevocabularyCategoryRow(CType(rows(0), userConfig.vocabularyCategoryRow))
        config.save()
    End Sub

    Public Sub New(ByVal sCategory As String)
        If categoryExists(sCategory) = False Then
            addRow(sCategory)
        End If

        category = sCategory
    End Sub

    Public Function getWords() As String()
        Dim arWords As New ArrayList
        Dim row As System.Data.DataRow
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.vocabularyWord.Select("category = '" & util.quoteString(category) & "'", "word")
        Dim word As userConfig.vocabularyWordRow

        For Each row In rows
            word = CType(row, userConfig.vocabularyWordRow)
            arWords.Add(word.word)
        Next

        Return CType(arWords.ToArray(GetType(String)), String())
    End Function
    ''' <summary>
    ''' Matches on word and category together, so the same word may sit in several categories, but
    ''' addWord keeps it to one row in this one.
    ''' </summary>
    Public Function wordExists(ByVal sWord As String) As Boolean
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.vocabularyWord.Select("word = '" & util.quoteString(sWord) & "' AND category = '" & util.quoteString(category) & "'")
        If rows.Length > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Sub addWord(ByVal sWord As String)
        If wordExists(sWord) = False Then
            addWordRow(sWord)
        End If
    End Sub
    Public Sub deleteWord(ByVal sWord As String)
        ' As in delete, a word missing from this category leaves rows empty and rows(0) throws.
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.vocabularyWord.Select("word = '" & util.quoteString(sWord) & "' AND category = '" & util.quoteString(category) & "'")
        clConfig.dsConfig.vocabularyWord.RemovevocabularyWordRow(CType(rows(0), userConfig.vocabularyWordRow))
        config.save()
    End Sub
    Public Sub saveChanges()
        config.save()
    End Sub

    Private Sub addRow(ByVal sCategory As String)
        Dim row As userConfig.vocabularyCategoryRow
        row = CType(clConfig.dsConfig.vocabularyCategory.NewRow, userConfig.vocabularyCategoryRow)
        row.category = sCategory
        clConfig.dsConfig.vocabularyCategory.Rows.Add(row)
        ' AcceptChanges marks the new row Unchanged, so it does not show as a pending addition in
        ' the DataSet.
        row.AcceptChanges()
    End Sub
    Private Sub addWordRow(ByVal sWord As String)
        Dim row As userConfig.vocabularyWordRow
        row = CType(clConfig.dsConfig.vocabularyWord.NewRow, userConfig.vocabularyWordRow)
        row.category = category
        row.word = sWord
        clConfig.dsConfig.vocabularyWord.Rows.Add(row)
        row.AcceptChanges()
    End Sub
End Class
