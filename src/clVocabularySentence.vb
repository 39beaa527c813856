''' <summary>
''' Keeps named sentence structures, each an ordered list of vocabulary categories, in two tables of
''' the shared configuration DataSet. vocabularySentence holds one row per structureName, and
''' vocabularySentenceStructure holds one row per category slot, with a numeric order. An instance
''' is bound to one structure, creating its row if missing, and reads, appends or removes its slots;
''' appending numbers the new slot one past the highest order. The shared delete removes a structure
''' with all its slots. The delete methods and saveChanges call config.save, but adding rows does
''' not.
''' </summary>
Public Class clVocabularySentence
    Private sentenceName As String
    Private Shared config As New clConfig

    Public Shared Function getSentences() As String()
        Dim arSentences As New ArrayList
        Dim rowSentence As userConfig.vocabularySentenceRow
        ' Walks Rows directly, so names come back in table order rather than sorted.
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
    ''' <summary>
    ''' Slots are removed first, then the structure row. If the name has no structure row, rows(0)
    ''' throws after the slots are already gone from the table.
    ''' </summary>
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
    ''' <summary>
    ''' Nothing stops the same category from being appended twice; each call adds a slot at the next
    ''' order.
    ''' </summary>
    Public Sub addCategory(ByVal sCategory As String)
        'add structure
        addCategoryRow(sCategory)
    End Sub
    ''' <summary>
    ''' With no slots, getLastOrder gives 0 and the filter normally finds nothing. If more than one
    ''' slot shares the top order, the Length check leaves them all. config.save runs either way.
    ''' </summary>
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
    ''' <summary>
    ''' Example: slots with orders 1, 2 and 3 give 4, and no slots give 1. Only the top slot can be
    ''' removed singly, so while changes go through this class, orders stay 1 to n without gaps.
    ''' </summary>
    Private Function getNextOrder() As Long
        Return getLastOrder() + 1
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
