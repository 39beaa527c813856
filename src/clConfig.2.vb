Public Class clPage

    Private page As String

    Private buttons(,) As clButtonInfo = New clButtonInfo(0, 0) {}
    Private Shared config As New clConfig

    Public Sub New(ByVal pg As String)
        page = pg

        Dim r As Integer
        Dim c As Integer
        Dim rowPage As userConfig.pageRow
        rowPage = getRow()
        ReDim buttons(CInt(rowPage.rowcount) - 1, CInt(rowPage.columncount) - 1)
        For r = 0 To CInt(rowPage.rowcount) - 1
            For c = 0 To CInt(rowPage.columncount) - 1
                buttons(r, c) = New clButtonInfo(page, r, c)
            Next
        Next
    End Sub

    Public Property rows() As Integer
        Get
            Return CInt(getRow.rowcount)
        End Get
        Set(ByVal Value As Integer)
            Dim row As userConfig.pageRow

            row = getRow()
            row.rowcount = Value
        End Set
    End Property
    Public Property columns() As Integer
        Get
            Return CInt(getRow.columncount)
        End Get
        Set(ByVal Value As Integer)
            Dim row As userConfig.pageRow

            row = getRow()
            row.columncount = Value
        End Set
    End Property

    Public ReadOnly Property name() As String
        Get
            Return getRow.title
        End Get
    End Property

    Public Property requireLogin() As Boolean
        Get
            Try
                Dim row As userConfig.pageRow
                row = getRow()
                Return row.requireLogin

            Catch ex As Exception
                Return False
            End Try

        End Get
        Set(ByVal Value As Boolean)
            Dim row As userConfig.pageRow

            row = getRow()
            row.requireLogin = Value
        End Set
    End Property

    Default Public ReadOnly Property button(ByVal r As Integer, ByVal c As Integer) As clButtonInfo
        Get
            Return buttons(r, c)
        End Get
    End Property

    Public Sub saveChanges()
        getRow().AcceptChanges()
        config.save()
    End Sub

    Public Shared Function getPages() As String()
        Dim arPages As New ArrayList
        Dim rowPage As System.Data.DataRow
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.page.Select("", "title")

        For Each rowPage In rows
            If (((CType(rowPage, userConfig.pageRow).title) <> "FUNCTION CONFIGURATION HOME - DO NOT EDIT") And ((CType(rowPage, userConfig.pageRow).title.Trim()) <> "")) Then
                arPages.Add(CType(rowPage, userConfig.pageRow).title)
            End If
        Next

        Return CType(arPages.ToArray(GetType(String)), String())
    End Function

    Public Shared Function pageExists(ByVal pg As String) As Boolean
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.page.Select("title = '" & util.quoteString(pg) & "'")
        If rows.Length > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Sub createPage(ByVal pg As String)
        Dim p As New clPage(pg)
        p = Nothing
    End Sub

    Public Shared Sub deletePage(ByVal pg As String)
        Dim row As System.Data.DataRow
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.button141.Select("page='" & util.quoteString(pg) & "'")
        For Each row In rows
            clConfig.dsConfig.button141.Removebutton141Row(CType(row, userConfig.button141Row))
        Next

        rows = clConfig.dsConfig.page.Select("title='" & util.quoteString(pg) & "'")
        For Each row In rows
            clConfig.dsConfig.page.RemovepageRow(CType(row, userConfig.pageRow))
        Next

        clConfig.dsConfig.button141.AcceptChanges()
        clConfig.dsConfig.page.AcceptChanges()
    End Sub

    Private Function getRow() As userConfig.pageRow
        'get the only row.  If no rows exist, create one.
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.page.Select("title = '" & util.quoteString(page) & "'")
        If rows.Length = 0 Then
            createRow()
            rows = clConfig.dsConfig.page.Select("title = '" & util.quoteString(page) & "'")
        End If

        'return the row
        Dim row As userConfig.pageRow
        row = CType(rows(0), userConfig.pageRow)

        'populate desired values on the row
        If row.rowcount = 0 Then
            row.rowcount = 4
        End If

        If row.columncount = 0 Then
            row.columncount = 4
        End If

        Return row
    End Function
    Private Sub createRow()
        Dim row As userConfig.pageRow
        row = CType(clConfig.dsConfig.page.NewRow, userConfig.pageRow)
        row.title = page
        row.rowcount = 4
        row.columncount = 4
        row.requireLogin = False
        clConfig.dsConfig.page.Rows.Add(row)
        row.AcceptChanges()
    End Sub

End Class

Public Class clVocabularyCategory
    Private category As String
    Private Shared config As New clConfig
    Public Shared Function getCategories() As String()
        Dim arCategories As New ArrayList
        Dim rowCategory As System.Data.DataRow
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

Public Class clVocabularySentence
    Private sentenceName As String
    Private Shared config As New clConfig

    Public Shared Function getSentences() As String()
        Dim arSentences As New ArrayList
        Dim rowSentence As userConfig.vocabularySentenceRow
        For Each rowSentence In clConfig.dsConfig.vocabularySentence.Rows
            arSentences.Add(rowSentence.structureName)
        Next

        Return CType(arSentences.ToArray(GetType(String)), String())
    End Function
    Public Shared Function sentenceExists(ByVal sSentence As String) As Boolean
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.vocabularySentence.Select("structureName = '" & util.quoteString(sSentence) & "'")
        If rows.Length > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Shared Sub delete(ByVal sSentence As String)
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.vocabularySentenceStructure.Select("structureName = '" & util.quoteString(sSentence) & "'")
        Dim row As System.Data.DataRow
        For Each row In rows
            clConfig.dsConfig.vocabularySentenceStructure.RemovevocabularySentenceStructureRow(CType(row, userConfig.vocabularySentenceStructureRow))
        Next

        rows = clConfig.dsConfig.vocabularySentence.Select("structureName = '" & util.quoteString(sSentence) & "'")
        clConfig.dsConfig.vocabularySentence.RemovevocabularySentenceRow(CType(rows(0), userConfig.vocabularySentenceRow))
        config.save()
    End Sub

    Public Sub New(ByVal sSentence As String)
        If sentenceExists(sSentence) = False Then
            addRow(sSentence)
        End If

        sentenceName = sSentence
    End Sub

    Public Function getCategories() As String()
        Dim arCategories As New ArrayList
        Dim row As System.Data.DataRow
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.vocabularySentenceStructure.Select("structureName = '" & util.quoteString(sentenceName) & "'", "order")
        Dim category As userConfig.vocabularySentenceStructureRow

        For Each row In rows
            category = CType(row, userConfig.vocabularySentenceStructureRow)
            arCategories.Add(category.category)
        Next

        Return CType(arCategories.ToArray(GetType(String)), String())
    End Function
    Public Sub addCategory(ByVal sCategory As String)
        'add structure
        addCategoryRow(sCategory)
    End Sub
    Public Sub deleteLastCategory()
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.vocabularySentenceStructure.Select("structureName = '" & util.quoteString(sentenceName) & "' AND order = " & getLastOrder())
        If rows.Length = 1 Then
            clConfig.dsConfig.vocabularySentenceStructure.RemovevocabularySentenceStructureRow(CType(rows(0), userConfig.vocabularySentenceStructureRow))
        End If
        config.save()
    End Sub
    Public Sub deleteAllCategories()
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.vocabularySentenceStructure.Select("structureName = '" & util.quoteString(sentenceName) & "'")
        Dim row As System.Data.DataRow
        For Each row In rows
            clConfig.dsConfig.vocabularySentenceStructure.RemovevocabularySentenceStructureRow(CType(row, userConfig.vocabularySentenceStructureRow))
        Next
        config.save()
    End Sub
    Public Sub saveChanges()
        config.save()
    End Sub

    Private Function getLastOrder() As Long
        Dim rows() As System.Data.DataRow = clConfig.dsConfig.vocabularySentenceStructure.Select("structureName = '" & util.quoteString(sentenceName) & "'", "order DESC")
        Dim row As userConfig.vocabularySentenceStructureRow

        If rows.Length = 0 Then
            Return 0
        Else
            row = CType(rows(0), userConfig.vocabularySentenceStructureRow)
            Return row.order
        End If
    End Function
    Private Function getNextOrder() As Long
        Dim lOrder As Long
        lOrder = getLastOrder() + 1
        Return lOrder
    End Function


    Private Sub addRow(ByVal sSentence As String)
        Dim row As userConfig.vocabularySentenceRow
        row = CType(clConfig.dsConfig.vocabularySentence.NewRow, userConfig.vocabularySentenceRow)
        row.structureName = sSentence
        clConfig.dsConfig.vocabularySentence.Rows.Add(row)
        row.AcceptChanges()
    End Sub
    Private Sub addCategoryRow(ByVal sCategory As String)
        Dim row As userConfig.vocabularySentenceStructureRow
        row = CType(clConfig.dsConfig.vocabularySentenceStructure.NewRow, userConfig.vocabularySentenceStructureRow)
        row.structureName = sentenceName
        row.category = sCategory
        row.order = getNextOrder()
        clConfig.dsConfig.vocabularySentenceStructure.Rows.Add(row)
        row.AcceptChanges()
    End Sub
End Class
